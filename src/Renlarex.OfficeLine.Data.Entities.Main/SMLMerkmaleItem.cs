using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item implementation of the Entity 'SMLMerkmale'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class SMLMerkmaleItem : EntityItem
	{
		#region Class Constants

		/// <summary>
		/// These constants are the keys for property storage and query clauses. Renaming one
		/// changes which field is read or written.
		/// </summary>
		public const string MerkmalFieldID = "Merkmal";
		public const string MandantFieldID = "Mandant";
		public const string MerkmalIDFieldID = "MerkmalID";
		public const string TypFieldID = "Typ";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string AuspraegungenFieldID = "Auspraegungen";
		public const string DatentypFieldID = "Datentyp";
		public const string NksFieldID = "Nks";
		public const string FormatFieldID = "Format";
		public const string EinheitFieldID = "Einheit";
		public const string GueltigkeitFieldID = "Gueltigkeit";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public SMLMerkmaleItem(): 
				base()
		{}

		/// <summary>Auto generated contructor using database generated attributes.</summary>
		public SMLMerkmaleItem(string merkmal, short mandant, int merkmalID):
				this()
		{
			// The key is Merkmal, Mandant and MerkmalID. The other fields are set afterwards
			// through their properties.
			Merkmal = merkmal;
			Mandant = mandant;
			MerkmalID = merkmalID;
		
		}

		/// <summary>Auto generated copy contructor.</summary>
		public SMLMerkmaleItem(SMLMerkmaleItem source)
		{
			// Clone copies all fields, the key included, so the copy refers to the same row as the
			// source.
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

		/// <summary>Accessor for field Mandant</summary>
		public short Mandant
		{
    		get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Accessor for field MerkmalID</summary>
		public int MerkmalID
		{
    		get { return GetInt32(MerkmalIDFieldID); }
			set { this[MerkmalIDFieldID] = value; }
		}

		/// <summary>Accessor for field Typ</summary>
		public string Typ
		{
    		get { return GetString(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>Accessor for nullable field Bezeichnung</summary>
		public string Bezeichnung
		{
    		// Bezeichnung, Format and Einheit each have a nullable accessor that returns null. A
    		// read-only ...Value twin reads the same field through GetString.
    		get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Bezeichnung</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue
		{
    		// BezeichnungValue has no setter. Writes go through Bezeichnung.
    		get { return GetString(BezeichnungFieldID); }
		}

		/// <summary>Accessor for field Auspraegungen</summary>
		public int Auspraegungen
		{
    		// Auspraegungen is a plain int, separate from the rows of the values entity. Nothing
    		// shown keeps the two in step.
    		get { return GetInt32(AuspraegungenFieldID); }
			set { this[AuspraegungenFieldID] = value; }
		}

		/// <summary>Accessor for field Datentyp</summary>
		public string Datentyp
		{
    		get { return GetString(DatentypFieldID); }
			set { this[DatentypFieldID] = value; }
		}

		/// <summary>Accessor for nullable field Nks</summary>
		public Nullable<short> Nks
		{
    		// Nks and Gueltigkeit are nullable shorts. The matching ...Value accessors read
    		// through GetInt16 and cannot be written.
    		get { return GetNullableInt16(NksFieldID); }
			set { this[NksFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Nks</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short NksValue
		{
    		// NksValue reads through GetInt16 rather than the nullable accessor.
    		get { return GetInt16(NksFieldID); }
		}

		/// <summary>Accessor for nullable field Format</summary>
		public string Format
		{
    		get { return GetNullableString(FormatFieldID); }
			set { this[FormatFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Format</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string FormatValue
		{
    		get { return GetString(FormatFieldID); }
		}

		/// <summary>Accessor for nullable field Einheit</summary>
		public string Einheit
		{
    		get { return GetNullableString(EinheitFieldID); }
			set { this[EinheitFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Einheit</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EinheitValue
		{
    		get { return GetString(EinheitFieldID); }
		}

		/// <summary>Accessor for nullable field Gueltigkeit</summary>
		public Nullable<short> Gueltigkeit
		{
    		get { return GetNullableInt16(GueltigkeitFieldID); }
			set { this[GueltigkeitFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Gueltigkeit</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GueltigkeitValue
		{
    		// GueltigkeitValue reads through GetInt16 rather than the nullable accessor.
    		get { return GetInt16(GueltigkeitFieldID); }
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
			get { return typeof(SMLMerkmaleItem); }
		}

		#endregion

		#region Related Sets and Items

		#endregion

		#region Creation/Fetch methods

		/// <summary>Auto generated Create method</summary>
		public static SMLMerkmaleItem Create(IEntityAdapter adapter, string merkmal, short mandant, int merkmalID)
		{
			// Only Create attaches the adapter to a new item.
			return new SMLMerkmaleItem(merkmal, mandant, merkmalID) { Adapter = adapter};
		}

		/// <summary>Auto generated fetch item method</summary>
		public static SMLMerkmaleItem Fetch(IEntityAdapter adapter, string merkmal, short mandant, int merkmalID)
		{
			// The default overload never reads uncommitted data.
			return Fetch(adapter, merkmal, mandant, merkmalID, false);
		}

		/// <summary>Auto generated fetch item snapshot method</summary>
		public static SMLMerkmaleItem Fetch(IEntityAdapter adapter, string merkmal, short mandant, int merkmalID, bool uncommittedSnapshot)
		{
			// Clause order follows the key order: Merkmal, Mandant, MerkmalID. All three are
			// equality conditions.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MerkmalFieldID, merkmal);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(MerkmalIDFieldID, merkmalID);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static SMLMerkmaleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SMLMerkmaleItem>(parameters); 
		}

		/// <summary>Auto generated delete entity method.</summary>
		public static bool Delete(IEntityAdapter adapter, string merkmal, short mandant, int merkmalID)
		{
			// Delete uses a key-only item without loading it first. A failure comes back as false.
			SMLMerkmaleItem entity = new SMLMerkmaleItem(merkmal, mandant, merkmalID);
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
