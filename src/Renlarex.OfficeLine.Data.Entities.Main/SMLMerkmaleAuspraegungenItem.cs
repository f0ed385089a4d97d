using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item implementation of the Entity 'SMLMerkmaleAuspraegungen'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLMerkmaleAuspraegungenItem : EntityItem
	{
		#region Class Constants

		/// <summary>
		/// The field ID strings are the storage and query keys. Merkmal and MerkmalID are separate
		/// fields, and both are part of the key.
		/// </summary>
		public const string MerkmalFieldID = "Merkmal";
		public const string MerkmalIDFieldID = "MerkmalID";
		public const string AuspraegungFieldID = "Auspraegung";
		public const string TypFieldID = "Typ";
		public const string KlasseFieldID = "Klasse";
		public const string MandantFieldID = "Mandant";
		public const string WertFieldID = "Wert";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLMerkmaleAuspraegungenItem(): 
				base()
		{}

		/// <summary>Auto generated contructor using database generated attributes.</summary>
		public SMLMerkmaleAuspraegungenItem(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant):
				this()
		{
			// Six fields make up the key here, including Typ and Klasse. A row is identified only
			// when all six match.
			Merkmal = merkmal;
			MerkmalID = merkmalID;
			Auspraegung = auspraegung;
			Typ = typ;
			Klasse = klasse;
			Mandant = mandant;
		
		}

		/// <summary>Auto generated copy contructor.</summary>
		public SMLMerkmaleAuspraegungenItem(SMLMerkmaleAuspraegungenItem source)
		{
			// Clone copies the source's key fields as well, so the copy addresses the same row.
			Clone(source);
		}

		#endregion

		#region Public Properties

		/// <summary>Accessor for field Merkmal</summary>
		public string Merkmal
		{
    		get { return GetString(MerkmalFieldID); }
			set { this[MerkmalFieldID] = value; }
		}

		/// <summary>Accessor for field MerkmalID</summary>
		public int MerkmalID
		{
    		get { return GetInt32(MerkmalIDFieldID); }
			set { this[MerkmalIDFieldID] = value; }
		}

		/// <summary>Accessor for field Auspraegung</summary>
		public string Auspraegung
		{
    		get { return GetString(AuspraegungFieldID); }
			set { this[AuspraegungFieldID] = value; }
		}

		/// <summary>Accessor for field Typ</summary>
		public string Typ
		{
    		get { return GetString(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>Accessor for field Klasse</summary>
		public string Klasse
		{
    		get { return GetString(KlasseFieldID); }
			set { this[KlasseFieldID] = value; }
		}

		/// <summary>Accessor for field Mandant</summary>
		public short Mandant
		{
    		get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Accessor for nullable field Wert</summary>
		public string Wert
		{
    		// Wert may be null, and this accessor passes that null through to the caller.
    		get { return GetNullableString(WertFieldID); }
			set { this[WertFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Wert</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WertValue
		{
    		// WertValue reads the same field through GetString and has no setter. Writes go
    		// through Wert.
    		get { return GetString(WertFieldID); }
		}

		/// <summary>Accessor for not visible field Timestamp</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
    		get { return GetBytes(TimestampFieldID); }
    		set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(SMLMerkmaleAuspraegungenItem); }
		}

		#endregion

		#region Related Sets and Items

		#endregion

		#region Creation/Fetch methods

		/// <summary>Auto generated Create method</summary>
		public static SMLMerkmaleAuspraegungenItem Create(IEntityAdapter adapter, string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{
			// Create is the only path shown that sets the adapter on a new item.
			return new SMLMerkmaleAuspraegungenItem(merkmal, merkmalID, auspraegung, typ, klasse, mandant) { Adapter = adapter};
		}

		/// <summary>Auto generated fetch item method</summary>
		public static SMLMerkmaleAuspraegungenItem Fetch(IEntityAdapter adapter, string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{
			// The default overload never reads uncommitted data.
			return Fetch(adapter, merkmal, merkmalID, auspraegung, typ, klasse, mandant, false);
		}

		/// <summary>Auto generated fetch item snapshot method</summary>
		public static SMLMerkmaleAuspraegungenItem Fetch(IEntityAdapter adapter, string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant, bool uncommittedSnapshot)
		{
			// Each of the six key values is added as an equality clause. Leaving one out would
			// widen the match beyond a single row.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MerkmalFieldID, merkmal);
			parameters.AddClauseParameter(MerkmalIDFieldID, merkmalID);
			parameters.AddClauseParameter(AuspraegungFieldID, auspraegung);
			parameters.AddClauseParameter(TypFieldID, typ);
			parameters.AddClauseParameter(KlasseFieldID, klasse);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLMerkmaleAuspraegungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SMLMerkmaleAuspraegungenItem>(parameters); 
		}

		/// <summary>Auto generated delete entity method.</summary>
		public static bool Delete(IEntityAdapter adapter, string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{
			// Delete builds a key-only item, and the outcome is reduced to a bool from TryDelete's
			// IsSucceeded.
			SMLMerkmaleAuspraegungenItem entity = new SMLMerkmaleAuspraegungenItem(merkmal, merkmalID, auspraegung, typ, klasse, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		#region Internal Auto-Update methods

		/// <summary>Auto generated update method for all constrained attributes on related entities after child entity update.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
}
