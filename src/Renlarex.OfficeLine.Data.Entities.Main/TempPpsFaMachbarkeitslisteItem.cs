using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a business entity of type TempPpsFaMachbarkeitslisteItem.
	/// </summary>
	[Serializable]
	public class TempPpsFaMachbarkeitslisteItem : EntityItem
	{
		/// <summary>
		/// Each field ID below names the column and the key under which the value is held in the
		/// base item; renaming one breaks reads, writes and queries that use it.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string MandantFieldID = "Mandant";
		public const string PosFieldID = "Pos";
		public const string PositionFieldID = "Position";
		public const string MengeFieldID = "Menge";
		public const string SollendterminFieldID = "Sollendtermin";
		public const string LagerMengeAktuellFieldID = "LagerMengeAktuell";
		public const string LagerMengeVerfuegbarFieldID = "LagerMengeVerfuegbar";
		public const string VerfuegbarkeitsTerminFieldID = "VerfuegbarkeitsTermin";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaMachbarkeitslisteItem class.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem() 
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaMachbarkeitslisteItem 
		/// class using key values.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem(int connID, short mandant, int pos) 
		{
			// ConnID, Mandant and Pos together form the key used by Fetch, Delete and FindItem, so
			// all three must be set before the item is stored or looked up.
			this.ConnID = connID;
			this.Mandant = mandant;
			this.Pos = pos;
		}
		
		/// <summary>
		/// Initializes a new instance of the TempPpsFaMachbarkeitslisteItem 
		/// class by copying another instance.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem(TempPpsFaMachbarkeitslisteItem source) 
		{
			// Clone copies the source's values into this new instance, so later changes to the
			// copy go through this item's own setters.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of ConnID.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Pos.
		/// </summary>
		public int Pos
		{
			get { return GetInt32(PosFieldID); }
			set { this[PosFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of Position.
		/// </summary>
		public string Position
		{
			get { return GetNullableString(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Position, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string PositionValue
		{
			// Unlike Position, this goes through GetString instead of GetNullableString, and it is
			// hidden from data binding and property browsers.
			get { return GetString(PositionFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Menge.
		/// </summary>
		public string Menge
		{
			// Menge is held as a string in this table, not as a number, so any arithmetic needs
			// the caller to parse it first.
			get { return GetNullableString(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Menge, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeValue
		{
			get { return GetString(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Sollendtermin.
		/// </summary>
		public string Sollendtermin
		{
			// Sollendtermin is also kept as a string, so sorting or comparing it orders text
			// rather than dates.
			get { return GetNullableString(SollendterminFieldID); }
			set { this[SollendterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of Sollendtermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SollendterminValue
		{
			get { return GetString(SollendterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of LagerMengeAktuell.
		/// </summary>
		public string LagerMengeAktuell
		{
			get { return GetNullableString(LagerMengeAktuellFieldID); }
			set { this[LagerMengeAktuellFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of LagerMengeAktuell, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LagerMengeAktuellValue
		{
			get { return GetString(LagerMengeAktuellFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of LagerMengeVerfuegbar.
		/// </summary>
		public string LagerMengeVerfuegbar
		{
			get { return GetNullableString(LagerMengeVerfuegbarFieldID); }
			set { this[LagerMengeVerfuegbarFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of LagerMengeVerfuegbar, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LagerMengeVerfuegbarValue
		{
			get { return GetString(LagerMengeVerfuegbarFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of VerfuegbarkeitsTermin.
		/// </summary>
		public string VerfuegbarkeitsTermin
		{
			get { return GetNullableString(VerfuegbarkeitsTerminFieldID); }
			set { this[VerfuegbarkeitsTerminFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of VerfuegbarkeitsTermin, without testing for <see langword="null"/> value.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VerfuegbarkeitsTerminValue
		{
			get { return GetString(VerfuegbarkeitsTerminFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[]  Timestamp
		{
			// Timestamp is a byte array kept with the row and hidden from binding; it should be
			// written only with the value last read from the row.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the dynamic type of this entity item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFaMachbarkeitslisteItem); }
		}
		
		#region Static Methods
		
		/// <summary>
		/// Create a new instance of <see cref="TempPpsFaMachbarkeitslisteItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteItem Create(IEntityAdapter adapter,  int connID,  short mandant,  int pos)
		{
			// Create only builds an unsaved item bound to the adapter; nothing is written until
			// the adapter stores it.
			return new TempPpsFaMachbarkeitslisteItem(connID, mandant, pos) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaMachbarkeitslisteItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteItem Fetch(IEntityAdapter adapter,  int connID,  short mandant,  int pos)
		{
			// Passing false keeps the plain read mode; use the other overload to ask for an
			// uncommitted snapshot.
			return Fetch(adapter, connID, mandant, pos, false);
		}
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaMachbarkeitslisteItem"/> using primary key values.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteItem Fetch(IEntityAdapter adapter,  int connID,  short mandant,  int pos, bool uncommittedSnapshot)
		{
			// The three clause parameters match the full key, so this fetch aims at a single row;
			// the result comes from the adapter as returned.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(TempPpsFaMachbarkeitslisteItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPpsFaMachbarkeitslisteItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(TempPpsFaMachbarkeitslisteItem.PosFieldID, pos);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch a single instance of <see cref="TempPpsFaMachbarkeitslisteItem"/>.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFaMachbarkeitslisteItem>(parameters);
		}

		/// <summary>
		/// Delete an instance of <see cref="TempPpsFaMachbarkeitslisteItem"/> using primary key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter,  int connID,  short mandant,  int pos)
		{
			// Only the key is needed for deletion, so a bare item carrying just the key values
			// stands in for the stored row.
			TempPpsFaMachbarkeitslisteItem entity = new TempPpsFaMachbarkeitslisteItem(connID, mandant, pos);
			// Failure is reported as false, not as an exception, so callers must check the result
			// to know whether a row was removed.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Static Methods
		/// <summary />
		protected override void UpdateConstrainedData(IEntityItem childEntity) 
		{
		}

	}
	
	/// <summary />
	[Serializable]
	public class TempPpsFaMachbarkeitslisteSet : EntitySet<TempPpsFaMachbarkeitslisteItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPpsFaMachbarkeitslisteSet class.
		/// </summary>
		public TempPpsFaMachbarkeitslisteSet() 
		{
		}
		/// <summary>
		/// Gets the dynamic type of the set's underlying entity items.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsFaMachbarkeitslisteItem); }
		}
		#region Static Methods
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaMachbarkeitslisteSet"/>.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteSet Fetch(IEntityAdapter adapter,  short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaMachbarkeitslisteSet"/>.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteSet Fetch(IEntityAdapter adapter,  short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Only Mandant filters this set, so every row of the company comes back regardless of
			// ConnID or Pos.
			parameters.AddClauseParameter("Mandant", mandant)
			;
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetch an instance of <see cref="TempPpsFaMachbarkeitslisteSet"/>.
		/// </summary>
		public static TempPpsFaMachbarkeitslisteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsFaMachbarkeitslisteSet>(parameters);
		}
		#endregion Static Methods
		
		/// <summary>
		/// Find a typed entity item using key values.
		/// </summary>
		public TempPpsFaMachbarkeitslisteItem FindItem(int connID, short mandant, int pos)
		{
			// The search runs over the items already loaded in this set, not against the database,
			// so it finds nothing the set was not fetched with.
			PredicatePropertyCollection keys = new PredicatePropertyCollection();
			keys.AddEquals(TempPpsFaMachbarkeitslisteItem.ConnIDFieldID, connID);
			keys.AddEquals(TempPpsFaMachbarkeitslisteItem.MandantFieldID, mandant);
			keys.AddEquals(TempPpsFaMachbarkeitslisteItem.PosFieldID, pos);
			// The result is the first match for the full key, or whatever FindFirst returns when
			// no item matches.
			return this.FindFirst(keys);
		}
	}
}
