using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item implementation of the Entity 'StaffelrabattartenGruppen'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class StaffelrabattartenGruppenItem : EntityItem
	{
		#region Class Constants

		/// <summary>
		/// The field ID strings are the keys for storage and queries. RabattID and Mandant match
		/// the parent entity's keys.
		/// </summary>
		public const string RabattIDFieldID = "RabattID";
		public const string GruppeFieldID = "Gruppe";
		public const string TypFieldID = "Typ";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public StaffelrabattartenGruppenItem(): 
				base()
		{}

		/// <summary>Auto generated contructor using database generated attributes.</summary>
		public StaffelrabattartenGruppenItem(int rabattID, string gruppe, int typ, short mandant):
				this()
		{
			// All four values form the key. Typ is an int here, unlike the string Typ fields on
			// the characteristic entities.
			RabattID = rabattID;
			Gruppe = gruppe;
			Typ = typ;
			Mandant = mandant;
		
		}

		/// <summary>Auto generated copy contructor.</summary>
		public StaffelrabattartenGruppenItem(StaffelrabattartenGruppenItem source)
		{
			// Clone copies the key fields too, unlike StaffelrabattartenItem, which clears its
			// RabattID after cloning.
			Clone(source);
		}

		#endregion

		#region Public Properties

		/// <summary>Accessor for field RabattID</summary>
		public int RabattID
		{
    		get { return GetInt32(RabattIDFieldID); }
			set { this[RabattIDFieldID] = value; }
		}

		/// <summary>Accessor for field Gruppe</summary>
		public string Gruppe
		{
    		// Gruppe is part of the key, so changing it on a loaded item changes which row the
    		// item identifies.
    		get { return GetString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
		}

		/// <summary>Accessor for field Typ</summary>
		public int Typ
		{
    		get { return GetInt32(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>Accessor for field Mandant</summary>
		public short Mandant
		{
    		get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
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
			get { return typeof(StaffelrabattartenGruppenItem); }
		}

		#endregion

		#region Related Sets and Items

		#endregion

		#region Creation/Fetch methods

		/// <summary>Auto generated Create method</summary>
		public static StaffelrabattartenGruppenItem Create(IEntityAdapter adapter, int rabattID, string gruppe, int typ, short mandant)
		{
			// Create sets the adapter. Items built directly with the constructor have none.
			return new StaffelrabattartenGruppenItem(rabattID, gruppe, typ, mandant) { Adapter = adapter};
		}

		/// <summary>Auto generated fetch item method</summary>
		public static StaffelrabattartenGruppenItem Fetch(IEntityAdapter adapter, int rabattID, string gruppe, int typ, short mandant)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, rabattID, gruppe, typ, mandant, false);
		}

		/// <summary>Auto generated fetch item snapshot method</summary>
		public static StaffelrabattartenGruppenItem Fetch(IEntityAdapter adapter, int rabattID, string gruppe, int typ, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key values are added as equality clauses to target a single row.
			parameters.AddClauseParameter(RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(GruppeFieldID, gruppe);
			parameters.AddClauseParameter(TypFieldID, typ);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static StaffelrabattartenGruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<StaffelrabattartenGruppenItem>(parameters); 
		}

		/// <summary>Auto generated delete entity method.</summary>
		public static bool Delete(IEntityAdapter adapter, int rabattID, string gruppe, int typ, short mandant)
		{
			// Delete builds a key-only item, and failure is returned as false.
			StaffelrabattartenGruppenItem entity = new StaffelrabattartenGruppenItem(rabattID, gruppe, typ, mandant);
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
