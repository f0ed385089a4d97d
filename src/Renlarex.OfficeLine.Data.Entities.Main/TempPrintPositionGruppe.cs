/*
 * Maps one record with the fields Position and Bezeichnung1, keyed by ConnID, ID, InfodruckId and
 * InfodruckDatum, onto the EntityItem field store, and pairs it with a set type for collections.
 * Every property reads and writes through a field-name constant, so getters, setters and query
 * clauses all address fields by the same strings. The static Create, Fetch and Delete methods
 * either build an item from the four key values or build a QueryParameterList, then hand the work
 * to an IEntityAdapter. The set fetches collections through the same adapter and finds one loaded
 * item by the same four key values.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class TempPrintPositionGruppeItem : EntityItem
	{
		#region Constructors
		public TempPrintPositionGruppeItem() { }
		
		/// <summary>
		/// Sets only the four key fields and attaches no adapter; every other field is left as the
		/// base class holds it.
		/// </summary>
		public TempPrintPositionGruppeItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}	
		
		
		public TempPrintPositionGruppeItem(TempPrintPositionGruppeItem source)
		{
			Clone(source);
		}
		#endregion
		
		#region Public Properties
		
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public Int16 ID
		{
			get { return GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		public int InfodruckId
		{
			get { return GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}
		
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}
		
		public string Position
		{
			get { return GetNullableString(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}
		
		/// <summary>
		/// Reads the same field as Position, but through GetString instead of GetNullableString. It
		/// has no setter and is hidden from the property browser.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public string PositionValue
		{
			get { return GetString(PositionFieldID); }
		}
		
		public string Bezeichnung1
		{
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string Bezeichnung1Value
		{
			get { return GetString(Bezeichnung1FieldID); }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		
		#region EntityItem Members
		
		public override Type EntityType
		{
			get { return typeof(TempPrintPositionGruppeItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Builds a new item that holds the key and has adapter attached, so later calls on it can
		/// reach storage; nothing is read here.
		/// </summary>
		public static new TempPrintPositionGruppeItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return new TempPrintPositionGruppeItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}
		
		public static new TempPrintPositionGruppeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		/// <summary>
		/// Turns the key into four clause parameters named by the field constants, so ConnID 3, ID
		/// 1, InfodruckId 42 and a date become four equality clauses, and lets the parameter
		/// overload run the query.
		/// </summary>
		public static new TempPrintPositionGruppeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			
			return Fetch(adapter, parameters);
		}
		
		public static new TempPrintPositionGruppeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionGruppeItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item with no adapter and no Timestamp and passes it to
		/// adapter.TryDelete. Only the IsSucceeded flag of the result is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPositionGruppeItem item  = new TempPrintPositionGruppeItem(connID, iD, infodruckId, infodruckDatum);

			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Update Method
		/// <summary>
		/// Left empty, so an update does nothing to any child entity passed in.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
		#region Field ID Constants
		/// <summary>
		/// These strings are the field names behind every getter, setter and fetch clause above;
		/// changing one changes the field that all of them address.
		/// </summary>
		public const string ConnIDFieldID = @"ConnID";
		public const string IDFieldID = @"ID";
		public const string InfodruckIdFieldID = @"InfodruckId";
		public const string InfodruckDatumFieldID = @"InfodruckDatum";
		public const string PositionFieldID = @"Position";
		public const string Bezeichnung1FieldID = @"Bezeichnung1";
		public const string TimestampFieldID = @"Timestamp";
		
		#endregion
	}

	#region TempPrintPositionGruppeSet Class Definition
	
	[Serializable]
	public class TempPrintPositionGruppeSet : EntitySet<TempPrintPositionGruppeItem>
	{
		#region Constructors
		public TempPrintPositionGruppeSet() {}
					
		#endregion
		#region EntitySet Members
		
		/// <summary>
		/// Reports the item type, not the set type, so base code knows what each member is.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPositionGruppeItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Adds no clause parameters, so the fetch is not narrowed by any key.
		/// </summary>
		public static new TempPrintPositionGruppeSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		public static new TempPrintPositionGruppeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static new TempPrintPositionGruppeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionGruppeSet>(parameters);
		}
		#endregion
		
		#region Finder Methods
		/// <summary>
		/// The literal names must stay equal to the item's FieldID constants, or nothing can match.
		/// The result is whatever FindFirst returns for equality on all four key fields.
		/// </summary>
		public TempPrintPositionGruppeItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals("ConnID", connID);
			predicates.AddEquals("ID", iD);
			predicates.AddEquals("InfodruckId", infodruckId);
			predicates.AddEquals("InfodruckDatum", infodruckDatum);
			
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
