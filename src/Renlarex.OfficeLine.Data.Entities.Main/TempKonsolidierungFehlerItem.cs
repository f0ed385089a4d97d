/*
 * Maps one row of the TEMP_KonsolidierungFehler table onto named fields of the EntityItem base: an
 * ID, a ConnID, two nullable text fields and a row-version field. ID is the key. The key-based
 * Fetch overload turns it into a clause parameter, and Delete sends the adapter a bare item with
 * only ID set.
 */
using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains the data of a single entry of the 'TEMP_KonsolidierungFehler' table.
	/// </summary>
	[Serializable()]
	public class TempKonsolidierungFehlerItem : EntityItem
	{
		#region " Properties "
		/// <summary>
		/// Indexer keys for the properties; IDFieldID also names the clause parameter in Fetch and
		/// the lookup field in TempKonsolidierungFehlerSet.FindItem.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string ConnIDFieldID = "ConnID";
		public const string BereichFieldID = "Bereich";
		public const string MeldungFieldID = "Meldung";
		public const string TimestampFieldID = "Timestamp";
		public TempKonsolidierungFehlerItem()
		{
		}
		/// <summary>
		/// Copy constructor; the copying is left to the base Clone.
		/// </summary>
		public TempKonsolidierungFehlerItem(TempKonsolidierungFehlerItem source)
		{
			base.Clone(source);
		}
		/// <summary>
		/// ID is a plain int key with no nullable form.
		/// </summary>
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}
		public int ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		public string Bereich
		{
			get
			{
				return this.GetNullableString(BereichFieldID);
			}
			set
			{
				this[BereichFieldID] = value;
			}
		}
		/// <summary>
		/// Hidden view of Bereich read through GetString instead of GetNullableString; MeldungValue
		/// below works the same way.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BereichValue
		{
			get
			{
				return this.GetString(BereichFieldID);
			}
		}
		public string Meldung
		{
			get
			{
				return this.GetNullableString(MeldungFieldID);
			}
			set
			{
				this[MeldungFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MeldungValue
		{
			get
			{
				return this.GetString(MeldungFieldID);
			}
		}
		/// <summary>
		/// Row-version bytes, hidden from binding and browsing but settable.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		#region " Entity Properties "
		/// <summary>
		/// Returns this item class's own type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempKonsolidierungFehlerItem);
			}
		}
		#endregion
		#region " Creation "
		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <returns>A new TempKonsolidierungFehlerItem object.</returns>
		public static TempKonsolidierungFehlerItem Create(IEntityAdapter adapter)
		{
			// ID is left unset; only the adapter is attached, and nothing is loaded or stored.
			TempKonsolidierungFehlerItem tempKonsolidierungFehlerItem = new TempKonsolidierungFehlerItem();
			tempKonsolidierungFehlerItem.Adapter = adapter;
			return tempKonsolidierungFehlerItem;
		}
		#endregion
		#region " Instance Methods "

		/// <summary>
		/// Overridden with an empty body, so no work happens here for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		#region " Static Methods "
		public static TempKonsolidierungFehlerItem Fetch(IEntityAdapter adapter, int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempKonsolidierungFehlerItem.Fetch(adapter, iD, false);
		}
		public static TempKonsolidierungFehlerItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID is the only clause parameter.
			parameters.AddClauseParameter(TempKonsolidierungFehlerItem.IDFieldID, iD);
			return TempKonsolidierungFehlerItem.Fetch(adapter, parameters);
		}
		public static TempKonsolidierungFehlerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempKonsolidierungFehlerItem>(parameters);
		}
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			TempKonsolidierungFehlerItem item = new TempKonsolidierungFehlerItem();
			// ID is the only field set on this throwaway item; the attempt's result is reduced to
			// IsSucceeded.
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
	}
}
