/*
 * Maps one stream row to typed properties, each of which reads or writes a named field through the
 * EntityItem getters and indexer. StreamID and Mandant together form the key taken by the key
 * constructor, Create, Fetch and Delete. The static methods wrap an IEntityAdapter, so callers
 * never build query parameters themselves. Most optional fields appear twice: a nullable property
 * that can be read and set, and a hidden read-only ...Value twin that reads the same field through
 * the non-nullable getter.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {
// Strongly typed item class for the DataSet 'TransferXMLStreamsItem'.

	[Serializable()]
	public class TransferXMLStreamsItem : EntityItem {
		/// <summary>
		/// These names are used both as indexer keys and as query clause names, so changing one
		/// changes which field the property and the Fetch and Delete methods address.
		/// </summary>
		public const string StreamIDFieldID = "StreamID";
		public const string MandantFieldID = "Mandant";
		public const string DownloadIDFieldID = "DownloadID";
		public const string BenutzerFieldID = "Benutzer";
		public const string DatumFieldID = "Datum";
		public const string UhrzeitFieldID = "Uhrzeit";
		public const string StreamTextFieldID = "StreamText";
		public const string BelIDFieldID = "BelID";
		public const string ErfassungsartFieldID = "Erfassungsart";
		public const string BelegartFieldID = "Belegart";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegjahrFieldID = "Belegjahr";
		public const string TimestampFieldID = "Timestamp";
		public TransferXMLStreamsItem() {
		}

		/// <summary>
		/// Sets only the two key fields; every other field keeps whatever the base item starts
		/// with.
		/// </summary>
		public TransferXMLStreamsItem(int streamID, short mandant) {
			this.StreamID = streamID;
			
			this.Mandant = mandant;
		}
		/// <summary>
		/// Clones the source and then sets StreamID to 0, so the copy shares Mandant and every
		/// other value but not the source's stream key.
		/// </summary>
		public TransferXMLStreamsItem(TransferXMLStreamsItem source) {
			base.Clone(source);
			
			this.StreamID = 0;
		}
		public int StreamID {
			get { return this.GetInt32(StreamIDFieldID); }
			set { this[StreamIDFieldID] = value; }
		}
		
		public short Mandant {
			get { return this.GetInt16(MandantFieldID);}
			set { this[MandantFieldID] = value; }
		}
		public int? DownloadID {
			get { return this.GetNullableInt32(DownloadIDFieldID); }
			set { this[DownloadIDFieldID] = value;}
		}
		/// <summary>
		/// Reads the same field as DownloadID, but read-only through GetInt32 and hidden from data
		/// binding and property browsers; the other ...Value properties below follow this pattern.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int DownloadIDValue {
			get { return this.GetInt32(DownloadIDFieldID); }
		}
		public string Benutzer {
			get { return (string) this.GetNullableString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BenutzerValue {
			get { return this.GetString(BenutzerFieldID); }
		}
		public DateTime? Datum {
			get { return this.GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value;}
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumValue {
			get { return this.GetDateTime(DatumFieldID); }
		}
		public string Uhrzeit {
			get { return (string) this.GetNullableString(UhrzeitFieldID); }
			set { this[UhrzeitFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string UhrzeitValue {
			get { return this.GetString(UhrzeitFieldID); }
		}
		public string StreamText {
			get { return (string) this.GetNullableString(StreamTextFieldID); }
			set { this[StreamTextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string StreamTextValue {
			get { return this.GetString(StreamTextFieldID); }
		}
		public int? BelID {
			get { return this.GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value;}
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIDValue {
			get { return this.GetInt32(BelIDFieldID); }
		}
		public short? Erfassungsart {
			get { return this.GetNullableInt16(ErfassungsartFieldID); }
			set { this[ErfassungsartFieldID] = value;}
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short ErfassungsartValue {
			get { return this.GetInt16(ErfassungsartFieldID); }
		}
		public string Belegart {
			get { return (string) this.GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BelegartValue {
			get { return this.GetString(BelegartFieldID); }
		}
		public int? Belegnummer {
			get { return this.GetNullableInt32(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value;}
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelegnummerValue {
			get { return this.GetInt32(BelegnummerFieldID); }
		}
		public short? Belegjahr {
			get { return this.GetNullableInt16(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value;}
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short BelegjahrValue {
			get { return this.GetInt16(BelegjahrFieldID); }
		}
		/// <summary>
		/// Hidden from binding and browsing like the ...Value twins, but unlike them it also has a
		/// setter.
		/// </summary>
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}
		public override Type EntityType {
			get { return typeof(TransferXMLStreamsItem);}
		}
		/// <summary>
		/// Builds the item locally and attaches the adapter; nothing is read or written here.
		/// </summary>
		public static TransferXMLStreamsItem Create( IEntityAdapter adapter, int streamID, short mandant) {
			TransferXMLStreamsItem newItem = new TransferXMLStreamsItem(streamID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}
		/// <summary>
		/// Same as the four-argument overload with uncommittedSnapshot set to false.
		/// </summary>
		public static TransferXMLStreamsItem Fetch( IEntityAdapter adapter, int streamID, short mandant) {
			return Fetch(adapter, streamID, mandant, false);
		}

		/// <summary>
		/// Both key parts become clause parameters. For example, streamID 17 and mandant 1 give the
		/// clauses StreamID = 17 and Mandant = 1.
		/// </summary>
		public static TransferXMLStreamsItem Fetch( IEntityAdapter adapter, int streamID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(StreamIDFieldID, (object) streamID);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Casts the result of the adapter's generic Fetch to this type.
		/// </summary>
		public static TransferXMLStreamsItem Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (TransferXMLStreamsItem) adapter.Fetch<TransferXMLStreamsItem>(parameters);
		}		
		/// <summary>
		/// Passes a throwaway item that carries only the key to TryDelete; the caller learns only
		/// whether the result reports success.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int streamID, short mandant ) {
			TransferXMLStreamsItem tmpItem = new TransferXMLStreamsItem(streamID, mandant);
			var res = adapter.TryDelete(tmpItem);
			return res.IsSucceeded;
		}
		
		/// <summary>
		/// Empty override: this item passes no values on to child entities.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity ) {
		}
	}
}
