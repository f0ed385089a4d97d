/*
 * Carries one subtotal record with Position, Bezeichnung1, two prices, a discount rate, a discount
 * amount and two text fields. The record is keyed by ConnID, ID, InfodruckId and InfodruckDatum.
 * All values live in the EntityItem field store and are read and written through field-name
 * constants. The static Create, Fetch and Delete methods convert the key into an item or a
 * QueryParameterList and delegate storage to an IEntityAdapter. The set type loads collections
 * through the adapter and finds one loaded item by the key. No member here computes any amount:
 * every figure is stored and read as given.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class TempPrintPositionZwischensummeItem : EntityItem
	{
		#region Constructors
		public TempPrintPositionZwischensummeItem() { }
		
		/// <summary>
		/// Assigns the four key fields only. Prices, discount values and texts stay as the base
		/// class holds them.
		/// </summary>
		public TempPrintPositionZwischensummeItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}	
		
		
		/// <summary>
		/// Copies source's state by way of the base Clone.
		/// </summary>
		public TempPrintPositionZwischensummeItem(TempPrintPositionZwischensummeItem source)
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
		/// Reads Position through GetString instead of GetNullableString. It is read-only and is
		/// hidden from the property browser.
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
		
		/// <summary>
		/// Reads through GetNullableDecimal, so the property can hold no value at all. Assigning
		/// null stores null in the field.
		/// </summary>
		public Decimal? Einzelpreis
		{
			get { return GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}
		
		/// <summary>
		/// Same field as Einzelpreis, read through GetDecimal into a non-nullable Decimal.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public Decimal EinzelpreisValue
		{
			get { return GetDecimal(EinzelpreisFieldID); }
		}
		
		/// <summary>
		/// Held as given. No property here derives it from Einzelpreis, Rabatt or Rabattbetrag, so
		/// it changes only when it is assigned.
		/// </summary>
		public Decimal? Gesamtpreis
		{
			get { return GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Decimal GesamtpreisValue
		{
			get { return GetDecimal(GesamtpreisFieldID); }
		}
		
		/// <summary>
		/// Rabatt and Rabattbetrag are separate stored fields. Setting one leaves the other
		/// unchanged, and nothing here keeps them consistent with each other.
		/// </summary>
		public Decimal? Rabatt
		{
			get { return GetNullableDecimal(RabattFieldID); }
			set { this[RabattFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Decimal RabattValue
		{
			get { return GetDecimal(RabattFieldID); }
		}
		
		public Decimal? Rabattbetrag
		{
			get { return GetNullableDecimal(RabattbetragFieldID); }
			set { this[RabattbetragFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Decimal RabattbetragValue
		{
			get { return GetDecimal(RabattbetragFieldID); }
		}
		
		/// <summary>
		/// A text field next to the numbers. It is not formatted from Rabatt by any code here.
		/// </summary>
		public string RabattText
		{
			get { return GetNullableString(RabattTextFieldID); }
			set { this[RabattTextFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string RabattTextValue
		{
			get { return GetString(RabattTextFieldID); }
		}
		
		/// <summary>
		/// Likewise stored text, independent of every decimal field.
		/// </summary>
		public string ProzentText
		{
			get { return GetNullableString(ProzentTextFieldID); }
			set { this[ProzentTextFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string ProzentTextValue
		{
			get { return GetString(ProzentTextFieldID); }
		}
		
		/// <summary>
		/// Read and written as a raw byte array. It is hidden from browsing and set by none of the
		/// methods here.
		/// </summary>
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
			get { return typeof(TempPrintPositionZwischensummeItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Returns a fresh item holding the key and carrying adapter; no values are loaded from
		/// storage.
		/// </summary>
		public static new TempPrintPositionZwischensummeItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return new TempPrintPositionZwischensummeItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}
		
		/// <summary>
		/// Forwards with uncommittedSnapshot set to false.
		/// </summary>
		public static new TempPrintPositionZwischensummeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		/// <summary>
		/// Writes the flag to the parameter list, then adds one clause per key field, for example
		/// ConnID 3, ID 1, InfodruckId 42 and a date, named by the constants. The list then goes to
		/// the parameter overload.
		/// </summary>
		public static new TempPrintPositionZwischensummeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// The overload where every single-item fetch ends, inside adapter.Fetch.
		/// </summary>
		public static new TempPrintPositionZwischensummeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionZwischensummeItem>(parameters);
		}

		/// <summary>
		/// The item sent to TryDelete is built from the key alone, with no adapter, Timestamp or
		/// price fields. The caller receives only IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPositionZwischensummeItem item  = new TempPrintPositionZwischensummeItem(connID, iD, infodruckId, infodruckDatum);

			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Update Method
		/// <summary>
		/// Empty, so no child entity is changed by an update of this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
		#region Field ID Constants
		/// <summary>
		/// These strings name the fields for every getter, setter and fetch clause. The value
		/// properties and their read-only Value twins share one constant per field, so one rename
		/// affects both.
		/// </summary>
		public const string ConnIDFieldID = @"ConnID";
		public const string IDFieldID = @"ID";
		public const string InfodruckIdFieldID = @"InfodruckId";
		public const string InfodruckDatumFieldID = @"InfodruckDatum";
		public const string PositionFieldID = @"Position";
		public const string Bezeichnung1FieldID = @"Bezeichnung1";
		public const string EinzelpreisFieldID = @"Einzelpreis";
		public const string GesamtpreisFieldID = @"Gesamtpreis";
		public const string RabattFieldID = @"Rabatt";
		public const string RabattbetragFieldID = @"Rabattbetrag";
		public const string RabattTextFieldID = @"RabattText";
		public const string ProzentTextFieldID = @"ProzentText";
		public const string TimestampFieldID = @"Timestamp";
		
		#endregion
	}

	#region TempPrintPositionZwischensummeSet Class Definition
	
	[Serializable]
	public class TempPrintPositionZwischensummeSet : EntitySet<TempPrintPositionZwischensummeItem>
	{
		#region Constructors
		public TempPrintPositionZwischensummeSet() {}
					
		#endregion
		#region EntitySet Members
		
		/// <summary>
		/// Returns the item type, which tells base code the type of each member.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPositionZwischensummeItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		public static new TempPrintPositionZwischensummeSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		/// <summary>
		/// Only the snapshot flag is set, with no key clauses, so the fetch is not narrowed by key.
		/// </summary>
		public static new TempPrintPositionZwischensummeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static new TempPrintPositionZwischensummeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionZwischensummeSet>(parameters);
		}
		#endregion
		
		#region Finder Methods
		/// <summary>
		/// The literal field names must stay in step with the item's constants. The method returns
		/// FindFirst's result for equality on all four key values.
		/// </summary>
		public TempPrintPositionZwischensummeItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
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
