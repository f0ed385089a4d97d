/*
 * Holds one record of long text, in plain form and in RTF form, together with a flag that marks
 * which kind the text is. The record is addressed by the four-part key ConnID, ID, InfodruckId and
 * InfodruckDatum. Each property goes through a field-name constant into the EntityItem store. The
 * static Create, Fetch and Delete methods turn the key into an item or a QueryParameterList and
 * leave storage access to an IEntityAdapter. The companion set loads collections the same way and
 * looks up a loaded item by the same key.
 */
using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class TempPrintPositionTextItem : EntityItem
	{
		#region Constructors
		public TempPrintPositionTextItem() { }
		
		/// <summary>
		/// Fills only the key fields. Text, RTF and flag fields stay as the base class leaves them.
		/// </summary>
		public TempPrintPositionTextItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}	
		
		
		/// <summary>
		/// Takes all state from source through the base Clone.
		/// </summary>
		public TempPrintPositionTextItem(TempPrintPositionTextItem source)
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
		
		public string Langtext
		{
			get { return GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		}
		
		/// <summary>
		/// Reads Langtext through GetString rather than GetNullableString. It has no setter and is
		/// kept out of the property browser.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public string LangtextValue
		{
			get { return GetString(LangtextFieldID); }
		}
		
		public string LangtextRTF
		{
			get { return GetNullableString(LangtextRTFFieldID); }
			set { this[LangtextRTFFieldID] = value; }
		}
		
		[Browsable(false), HiddenForDataBinding]
		public string LangtextRTFValue
		{
			get { return GetString(LangtextRTFFieldID); }
		}
		
		/// <summary>
		/// Stored as a short rather than a bool. The setter writes -1 for true and 0 for false. The
		/// getter uses Convert.ToBoolean, which treats any nonzero value as true, so a stored 1
		/// also reads as true, but writing it back stores -1.
		/// </summary>
		public bool LangtextIstRichtext
		{
			get { return Convert.ToBoolean(GetInt16(LangtextIstRichtextFieldID)); }
			set
			{
				if(value == true) {
					this[LangtextIstRichtextFieldID] = (short)-1;
				}
				else {
					this[LangtextIstRichtextFieldID] = (short)0;
				}
			}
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
			get { return typeof(TempPrintPositionTextItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		/// <summary>
		/// Creates an item holding only the key, with adapter attached, without reading from
		/// storage.
		/// </summary>
		public static new TempPrintPositionTextItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return new TempPrintPositionTextItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public static new TempPrintPositionTextItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		/// <summary>
		/// The flag is set on the parameter list first, then the four key values are added as
		/// clause parameters under the field constants. The parameter overload then runs the query.
		/// </summary>
		public static new TempPrintPositionTextItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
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
		/// Each fetch path for one item ends here, in adapter.Fetch, with whatever parameters were
		/// built.
		/// </summary>
		public static new TempPrintPositionTextItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionTextItem>(parameters);
		}

		/// <summary>
		/// The item sent to TryDelete carries only the key, with no adapter and no Timestamp. The
		/// caller gets back only IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPositionTextItem item  = new TempPrintPositionTextItem(connID, iD, infodruckId, infodruckDatum);

			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Update Method
		/// <summary>
		/// Empty, so no child entity is touched when this item is updated.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
		#region Field ID Constants
		/// <summary>
		/// Every accessor and fetch clause looks its field up by these strings, so renaming one
		/// moves all of them to another field.
		/// </summary>
		public const string ConnIDFieldID = @"ConnID";
		public const string IDFieldID = @"ID";
		public const string InfodruckIdFieldID = @"InfodruckId";
		public const string InfodruckDatumFieldID = @"InfodruckDatum";
		public const string LangtextFieldID = @"Langtext";
		public const string LangtextRTFFieldID = @"LangtextRTF";
		public const string LangtextIstRichtextFieldID = @"LangtextIstRichtext";
		public const string TimestampFieldID = @"Timestamp";
		
		#endregion
	}

	#region TempPrintPositionTextSet Class Definition
	
	[Serializable]
	public class TempPrintPositionTextSet : EntitySet<TempPrintPositionTextItem>
	{
		#region Constructors
		public TempPrintPositionTextSet() {}
					
		#endregion
		#region EntitySet Members
		
		/// <summary>
		/// Returns the item type, which tells base code what the set contains.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPositionTextItem); }
		}
		#endregion
		
		#region Create and Fetch Methods
		public static new TempPrintPositionTextSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		/// <summary>
		/// Builds a parameter list with only the snapshot flag and no key clauses, so the result is
		/// not narrowed by key.
		/// </summary>
		public static new TempPrintPositionTextSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static new TempPrintPositionTextSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionTextSet>(parameters);
		}
		#endregion
		
		#region Finder Methods
		/// <summary>
		/// These literals repeat the item's constant values and must change with them. FindFirst
		/// supplies the result of the four-way equality match.
		/// </summary>
		public TempPrintPositionTextItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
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
