/*
 * Maps one stored row of sync resource info, keyed by SyncInfoResourceID and Mandant, onto an
 * EntityItem whose values all sit in the base class's field store, since the class declares no
 * instance fields of its own. Each property reads through a typed getter and writes through the
 * indexer, both keyed by the matching FieldID constant. The static members are the entry points.
 * Create builds an item holding only the key and binds it to an adapter. The Fetch overloads
 * narrow down to a QueryParameterList that the adapter runs. Delete removes a row by key alone,
 * without loading it first.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Store Get and Set info for ERS resources
	/// </summary>
	[Serializable()]
	public class SyncInfoResourceItem : EntityItem
	{
		#region FieldID constants
		/// <summary>
		/// These strings key every property and every query parameter in this class, so changing
		/// one changes which stored value both the property and the Fetch clauses address.
		/// </summary>
		public const string SyncInfoResourceIDFieldID = "SyncInfoResourceID";
		public const string MandantFieldID = "Mandant";
		public const string RemoteEntityFieldID = "RemoteEntity";
		public const string RemoteSubEntityFieldID = "RemoteSubEntity";
		public const string EndpointFieldID = "Endpoint";
		public const string TickFieldID = "Tick";
		public const string CreatedDateFieldID = "CreatedDate";
		public const string UpdatedDateFieldID = "UpdatedDate";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public SyncInfoResourceItem()
		{
		}

		/// <summary>
		/// Assigns only the key pair and leaves every other property untouched; used by Create and
		/// Delete.
		/// </summary>
		public SyncInfoResourceItem(int syncInfoResourceID, short mandant)
		{
			this.SyncInfoResourceID = syncInfoResourceID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Builds a new item from source through the base Clone method.
		/// </summary>
		public SyncInfoResourceItem(SyncInfoResourceItem source)
		{
			this.Clone(source);
		}
		#endregion

		#region Public properties

		public int SyncInfoResourceID
		{
			get => GetInt32(SyncInfoResourceIDFieldID);
			set => this[SyncInfoResourceIDFieldID] = value;
		}

		public short Mandant
		{
			get => GetInt16(MandantFieldID);
			set => this[MandantFieldID] = value;
		}

		public string RemoteEntity
		{
			get => GetString(RemoteEntityFieldID);
			set => this[RemoteEntityFieldID] = value;
		}

		public string RemoteSubEntity
		{
			get => GetString(RemoteSubEntityFieldID);
			set => this[RemoteSubEntityFieldID] = value;
		}

		public string Endpoint
		{
			get => GetString(EndpointFieldID);
			set => this[EndpointFieldID] = value;
		}

		public int Tick
		{
			get => GetInt32(TickFieldID);
			set => this[TickFieldID] = value;
		}

		public DateTime CreatedDate
		{
			get => GetDateTime(CreatedDateFieldID);
			set => this[CreatedDateFieldID] = value;
		}

		public DateTime UpdatedDate
		{
			get => GetDateTime(UpdatedDateFieldID);
			set => this[UpdatedDateFieldID] = value;
		}

		/// <summary>
		/// The two attributes keep this raw byte array out of data binding and out of property
		/// browsers.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get => GetBytes(TimestampFieldID);
			set => this[TimestampFieldID] = value;
		}
		#endregion

		#region Public methods

		public override Type EntityType => typeof(SyncInfoResourceItem);
		#endregion

		#region Protected methods

		/// <summary>
		/// Overridden with an empty body, so a child entity triggers no constrained-data update on
		/// this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

		#region Static methods

		/// <summary>
		/// Returns an item that was not loaded from storage and holds only the key, with Adapter
		/// set so that later persistence calls on it have an adapter to use.
		/// </summary>
		public static SyncInfoResourceItem Create(IEntityAdapter adapter,
			int syncInfoResourceID, short mandant)
		{
			var newItem = new SyncInfoResourceItem(syncInfoResourceID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Shorthand for the keyed Fetch with uncommittedSnapshot false.
		/// </summary>
		public static SyncInfoResourceItem Fetch(IEntityAdapter adapter,
			int syncInfoResourceID, short mandant)
		{
			return SyncInfoResourceItem.Fetch(adapter,
				syncInfoResourceID, mandant, false);
		}

		/// <summary>
		/// Puts both key values into clause parameters, carries the flag on the parameter list,
		/// then defers to the parameter-list overload; e.g. (7, 1, true) yields clause parameters
		/// SyncInfoResourceID 7 and Mandant 1 with UncommittedSnapshot set.
		/// </summary>
		public static SyncInfoResourceItem Fetch(IEntityAdapter adapter,
			int syncInfoResourceID, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SyncInfoResourceIDFieldID, syncInfoResourceID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return SyncInfoResourceItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload ends here, so the adapter alone decides what is returned when no
		/// row matches.
		/// </summary>
		public static SyncInfoResourceItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SyncInfoResourceItem>(parameters);
		}

		/// <summary>
		/// Deletes without loading the row: a throwaway item carrying only the key goes to
		/// TryDelete, and only the IsSucceeded flag of the result is returned, so the rest of the
		/// result object is discarded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int syncInfoResourceID, short mandant)
		{
			var item = new SyncInfoResourceItem(syncInfoResourceID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
	}
}
