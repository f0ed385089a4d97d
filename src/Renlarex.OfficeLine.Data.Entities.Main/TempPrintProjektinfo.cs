/*
 * Represents one project-information record holding document type, number and date, gross and
 * cash-discount amounts, Wkz, a free text and three integer fields named Sortierung, Erfassungstyp
 * and Infotyp. The record is keyed by ConnID, ID, InfodruckId and InfodruckDatum. Each value is
 * read and written in the EntityItem field store under a field-name constant, and each nullable
 * property has a read-only Value twin over the same field. The static Create, Fetch and Delete
 * methods build the key into an item or a QueryParameterList and let an IEntityAdapter do the
 * storage work. The set type loads collections the same way and picks one loaded item by the key.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class TempPrintProjektinfoItem : EntityItem
	{
		#region Constructors
		public TempPrintProjektinfoItem() { }
		
		/// <summary>
		/// Sets the four key fields only; none of the descriptive or amount fields is given a value
		/// here.
		/// </summary>
		public TempPrintProjektinfoItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}	
		
		
		/// <summary>
		/// Fills the new item from source through the base Clone.
		/// </summary>
		public TempPrintProjektinfoItem(TempPrintProjektinfoItem source)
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
		
		/// <summary>
		/// Int32 with null allowed, read through GetNullableInt32. Erfassungstyp below uses the
		/// same width.
		/// </summary>
		public Int32? Sortierung
		{
			get { return GetNullableInt32(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}
		
		/// <summary>
		/// Same field as Sortierung, read through GetInt32 into a plain int. It has no setter and
		/// is hidden from the property browser.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public Int32 SortierungValue
		{
			get { return GetInt32(SortierungFieldID); }
		}
		
		public Int32? Erfassungstyp
		{
			get { return GetNullableInt32(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Int32 ErfassungstypValue
		{
			get { return GetInt32(ErfassungstypFieldID); }
		}
		
		/// <summary>
		/// Unlike Sortierung and Erfassungstyp this field is Int16, so values must fit between
		/// -32768 and 32767. InfotypValue reads it with GetInt16.
		/// </summary>
		public Int16? Infotyp
		{
			get { return GetNullableInt16(InfotypFieldID); }
			set { this[InfotypFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Int16 InfotypValue
		{
			get { return GetInt16(InfotypFieldID); }
		}
		
		public string Belegbezeichnung
		{
			get { return GetNullableString(BelegbezeichnungFieldID); }
			set { this[BelegbezeichnungFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string BelegbezeichnungValue
		{
			get { return GetString(BelegbezeichnungFieldID); }
		}
		
		public string Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}
		
		/// <summary>
		/// Nullable, unlike the key date InfodruckDatum, which is a plain DateTime and always part
		/// of the key.
		/// </summary>
		public DateTime? Belegdatum
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}
		
		/// <summary>
		/// Brutto and Skonto are stored independently. Nothing here derives one from the other, so
		/// each changes only when it is assigned.
		/// </summary>
		public Decimal? Brutto
		{
			get { return GetNullableDecimal(BruttoFieldID); }
			set { this[BruttoFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Decimal BruttoValue
		{
			get { return GetDecimal(BruttoFieldID); }
		}
		
		public Decimal? Skonto
		{
			get { return GetNullableDecimal(SkontoFieldID); }
			set { this[SkontoFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public Decimal SkontoValue
		{
			get { return GetDecimal(SkontoFieldID); }
		}
		
		/// <summary>
		/// Stored as a nullable string, like the document fields above.
		/// </summary>
		public string Wkz
		{
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string WkzValue
		{
			get { return GetString(WkzFieldID); }
		}
		
		public string Zusatzinformationen
		{
			get { return GetNullableString(ZusatzinformationenFieldID); }
			set { this[ZusatzinformationenFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string ZusatzinformationenValue
		{
			get { return GetString(ZusatzinformationenFieldID); }
		}
		
		/// <summary>
		/// Held as a raw byte array, kept out of browsing and set by none of the methods here.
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
			get { return typeof(TempPrintProjektinfoItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Produces an item holding only the key, with adapter attached; nothing is read from
		/// storage.
		/// </summary>
		public static new TempPrintProjektinfoItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return new TempPrintProjektinfoItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}
		
		/// <summary>
		/// Uses false for uncommittedSnapshot.
		/// </summary>
		public static new TempPrintProjektinfoItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		/// <summary>
		/// Puts the snapshot flag on the parameter list, then one clause per key field under the
		/// constants. For example, ConnID 3, ID 1, InfodruckId 42 and a date become four equality
		/// conditions, which the parameter overload then runs.
		/// </summary>
		public static new TempPrintProjektinfoItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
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
		/// Each single-item fetch finishes here, in adapter.Fetch.
		/// </summary>
		public static new TempPrintProjektinfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintProjektinfoItem>(parameters);
		}

		/// <summary>
		/// A key-only item, with no adapter, Timestamp or other fields, is handed to TryDelete, and
		/// only its IsSucceeded flag returns to the caller.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintProjektinfoItem item  = new TempPrintProjektinfoItem(connID, iD, infodruckId, infodruckDatum);

			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Update Method
		/// <summary>
		/// Empty, so updating this entity changes no child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
		#region Field ID Constants
		/// <summary>
		/// These names link each property, Value twin and fetch clause to its field. Changing one
		/// string moves all of its users to a different field together.
		/// </summary>
		public const string ConnIDFieldID = @"ConnID";
		public const string IDFieldID = @"ID";
		public const string InfodruckIdFieldID = @"InfodruckId";
		public const string InfodruckDatumFieldID = @"InfodruckDatum";
		public const string SortierungFieldID = @"Sortierung";
		public const string ErfassungstypFieldID = @"Erfassungstyp";
		public const string InfotypFieldID = @"Infotyp";
		public const string BelegbezeichnungFieldID = @"Belegbezeichnung";
		public const string BelegnummerFieldID = @"Belegnummer";
		public const string BelegdatumFieldID = @"Belegdatum";
		public const string BruttoFieldID = @"Brutto";
		public const string SkontoFieldID = @"Skonto";
		public const string WkzFieldID = @"Wkz";
		public const string ZusatzinformationenFieldID = @"Zusatzinformationen";
		public const string TimestampFieldID = @"Timestamp";
		
		#endregion
	}

	#region TempPrintProjektinfoSet Class Definition
	
	[Serializable]
	public class TempPrintProjektinfoSet : EntitySet<TempPrintProjektinfoItem>
	{
		#region Constructors
		public TempPrintProjektinfoSet() {}
					
		#endregion
		#region EntitySet Members
		
		/// <summary>
		/// Returns the item type, which tells base code the type of each member.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintProjektinfoItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Defaults the snapshot flag to false and adds no key clauses.
		/// </summary>
		public static new TempPrintProjektinfoSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		public static new TempPrintProjektinfoSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// A caller-built parameter list goes to adapter.Fetch unchanged.
		/// </summary>
		public static new TempPrintProjektinfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintProjektinfoSet>(parameters);
		}
		#endregion
		
		#region Finder Methods
		/// <summary>
		/// The quoted names must equal the item's FieldID constant values, otherwise no item
		/// matches. The answer is FindFirst's result for equality on all four key fields.
		/// </summary>
		public TempPrintProjektinfoItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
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
