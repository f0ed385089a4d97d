/*
 * Holds one transfer log row as a keyed entity whose properties read and write named fields of the
 * base EntityItem through typed getters and the indexer. The key is Mandant, DownloadID, StreamID
 * and BelID. The key constructor sets them, Create adds an adapter to such an instance, the Fetch
 * overloads turn them into clause parameters for the adapter, and Delete builds a key-only
 * instance for the adapter to remove. Most optional fields come in pairs: a settable nullable
 * property and a hidden, get-only Value twin that reads the same field through the non-nullable
 * accessor.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferProtokollItem : EntityItem
	{
		/// <summary>
		/// These names are shared by the properties and the Fetch clause parameters, so changing a
		/// value changes which field is read, written and queried.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string DownloadIDFieldID = "DownloadID";
		public const string StreamIDFieldID = "StreamID";
		public const string BelIDFieldID = "BelID";
		public const string ErrorTypeFieldID = "ErrorType";
		public const string ExportFieldID = "Export";
		public const string DatumFieldID = "Datum";
		public const string UhrzeitFieldID = "Uhrzeit";
		public const string TransferadresseFieldID = "Transferadresse";
		public const string KtoFieldID = "Kto";
		public const string MatchcodeFieldID = "Matchcode";
		public const string BelegjahrFieldID = "Belegjahr";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegartFieldID = "Belegart";
		public const string KennzeichenFieldID = "Kennzeichen";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string BenutzerFieldID = "Benutzer";
		public const string StatustextFieldID = "Statustext";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Leaves every field unset; callers fill it afterwards through the properties.
		/// </summary>
		public TransferProtokollItem()
		{
		}
		//
		public TransferProtokollItem(short mandant, int downloadID, int streamID, int belID)
		{
			this.Mandant = mandant;
			this.DownloadID = downloadID;
			this.StreamID = streamID;
			this.BelID = belID;
		}
		//
		public TransferProtokollItem(TransferProtokollItem source)
		{
			// Copies the source through the base Clone and, unlike TransferXMLItem and
			// TransferXMLSchemaItem, resets no key field afterwards.
			base.Clone(source);
		}
		//
		public short Mandant
		{
			get { return this.GetInt16(TransferProtokollItem.MandantFieldID); }
			set { this[TransferProtokollItem.MandantFieldID] = value; }
		}
		public int DownloadID
		{
			get { return this.GetInt32(TransferProtokollItem.DownloadIDFieldID); }
			set { this[TransferProtokollItem.DownloadIDFieldID] = value; }
		}
		public int StreamID
		{
			get { return this.GetInt32(TransferProtokollItem.StreamIDFieldID); }
			set { this[TransferProtokollItem.StreamIDFieldID] = value; }
		}
		public int BelID
		{
			get { return this.GetInt32(TransferProtokollItem.BelIDFieldID); }
			set { this[TransferProtokollItem.BelIDFieldID] = value; }
		}
		public short ErrorType
        {
			get { return this.GetInt16(TransferProtokollItem.ErrorTypeFieldID); }
			set { this[TransferProtokollItem.ErrorTypeFieldID] = value; }
		}
		public bool Export
		{
			// The field is stored as a short, with true written as -1 and false as 0.
			// Convert.ToBoolean reads any nonzero value as true, so a stored 1 or -1 both give
			// true and only 0 gives false.
			get { return Convert.ToBoolean(this.GetInt16(TransferProtokollItem.ExportFieldID)); }
			set
			{
				if (value)
				{
					this[TransferProtokollItem.ExportFieldID] = (short) -1;
				}
				else
				{
					this[TransferProtokollItem.ExportFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Nullable view of the date field; DatumValue below reads the same field through
		/// GetDateTime for callers that want a plain DateTime.
		/// </summary>
		public Nullable<DateTime> Datum
		{
			get { return this.GetNullableDateTime(TransferProtokollItem.DatumFieldID); }
			set { this[TransferProtokollItem.DatumFieldID] = value; }
		}
		/// <summary>
		/// Get-only twin of Datum, hidden from data binding and, by Browsable(false), from property
		/// browsers; it has no setter, so writes go through Datum.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public DateTime DatumValue
		{
			get { return this.GetDateTime(TransferProtokollItem.DatumFieldID); }
		}
		/// <summary>
		/// The time is kept as a string, not a time value, and read through GetNullableString;
		/// UhrzeitValue is its non-nullable twin.
		/// </summary>
		public string Uhrzeit
		{
			get { return this.GetNullableString(TransferProtokollItem.UhrzeitFieldID); }
			set { this[TransferProtokollItem.UhrzeitFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string UhrzeitValue
		{
			get { return this.GetString(TransferProtokollItem.UhrzeitFieldID); }
		}
		public string Transferadresse
		{
			get { return this.GetNullableString(TransferProtokollItem.TransferadresseFieldID); }
			set { this[TransferProtokollItem.TransferadresseFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string TransferadresseValue
		{
			get { return this.GetString(TransferProtokollItem.TransferadresseFieldID); }
		}
		public string Kto
		{
			get { return this.GetNullableString(TransferProtokollItem.KtoFieldID); }
			set { this[TransferProtokollItem.KtoFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string KtoValue
		{
			get { return this.GetString(TransferProtokollItem.KtoFieldID); }
		}
		public string Matchcode
		{
			get { return this.GetNullableString(TransferProtokollItem.MatchcodeFieldID); }
			set { this[TransferProtokollItem.MatchcodeFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(TransferProtokollItem.MatchcodeFieldID); }
		}
		/// <summary>
		/// The year is kept as a nullable short; BelegjahrValue reads the same field as a plain
		/// short.
		/// </summary>
		public Nullable<short> Belegjahr
		{
			get { return this.GetNullableInt16(TransferProtokollItem.BelegjahrFieldID); }
			set { this[TransferProtokollItem.BelegjahrFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public short BelegjahrValue
		{
			get { return this.GetInt16(TransferProtokollItem.BelegjahrFieldID); }
		}
		/// <summary>
		/// Nullable int; BelegnummerValue gives the same field as a plain int.
		/// </summary>
		public Nullable<int> Belegnummer
		{
			get { return this.GetNullableInt32(TransferProtokollItem.BelegnummerFieldID); }
			set { this[TransferProtokollItem.BelegnummerFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public int BelegnummerValue
		{
			get { return this.GetInt32(TransferProtokollItem.BelegnummerFieldID); }
		}
		public string Belegart
		{
			get { return this.GetNullableString(TransferProtokollItem.BelegartFieldID); }
			set { this[TransferProtokollItem.BelegartFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string BelegartValue
		{
			get { return this.GetString(TransferProtokollItem.BelegartFieldID); }
		}
		public string Kennzeichen
		{
			get { return this.GetNullableString(TransferProtokollItem.KennzeichenFieldID); }
			set { this[TransferProtokollItem.KennzeichenFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string KennzeichenValue
		{
			get { return this.GetString(TransferProtokollItem.KennzeichenFieldID); }
		}
		public Nullable<DateTime> Belegdatum
		{
			get { return this.GetNullableDateTime(TransferProtokollItem.BelegdatumFieldID); }
			set { this[TransferProtokollItem.BelegdatumFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public DateTime BelegdatumValue
		{
			get { return this.GetDateTime(TransferProtokollItem.BelegdatumFieldID); }
		}
		public string Benutzer
		{
			get { return this.GetNullableString(TransferProtokollItem.BenutzerFieldID); }
			set { this[TransferProtokollItem.BenutzerFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string BenutzerValue
		{
			get { return this.GetString(TransferProtokollItem.BenutzerFieldID); }
		}
		public string Statustext
		{
			get { return this.GetNullableString(TransferProtokollItem.StatustextFieldID); }
			set { this[TransferProtokollItem.StatustextFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string StatustextValue
		{
			get { return this.GetString(TransferProtokollItem.StatustextFieldID); }
		}
		/// <summary>
		/// Raw byte array read with GetBytes and hidden from binding and browsers; unlike the Value
		/// twins it has a setter.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TransferProtokollItem.TimestampFieldID); }
			set { this[TransferProtokollItem.TimestampFieldID] = value; }
		}
		//
		//************************************************************
		//DependingProperties
		//************************************************************
		//
		public override Type EntityType
		{
			// Tells the base class the concrete item type; TransferProtokollSet reports the same
			// type as its element type.
			get { return typeof(TransferProtokollItem); }
		}
		//
		//**************************************************************
		// Create
		//**************************************************************
		//
		/// <summary>
		/// Creates a new instance of TransferProtokollItem 
		/// This item is not yet saved to persistent storage.
		/// To save to persistent storage, call Save() on this instance.
		/// returns: a new instance with the given keys set.!!!
		/// </summary>
		public static TransferProtokollItem Create(IEntityAdapter adapter, short mandant, int downloadID, int streamID, int belID)
		{
			// Only the four key fields are set before the adapter is attached.
			TransferProtokollItem item = new TransferProtokollItem(mandant, downloadID, streamID, belID);
			item.Adapter = adapter;
			return item;
		}
		//
		//***************************************************************
		//Fetch
		//***************************************************************
		//
		/// <summary>
		/// Fetches the TransferProtokollItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferProtokollItem Fetch(IEntityAdapter adapter, short mandant, int downloadID, int streamID, int belID)
		{
			// Delegates with the snapshot flag off; see the next overload.
			return Fetch(adapter, mandant, downloadID, streamID, belID, false);
		}
		//
		/// <summary>
		/// Fetches the TransferProtokollItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferProtokollItem Fetch(IEntityAdapter adapter, short mandant, int downloadID, int streamID, int belID, bool uncommittedSnapshot)
		{
			// Each key goes in as a clause parameter named by its FieldID constant, and the flag
			// rides on the same list, so the adapter receives one object describing the whole
			// lookup.
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(MandantFieldID, mandant);
			p.AddClauseParameter(DownloadIDFieldID, downloadID);
			p.AddClauseParameter(StreamIDFieldID, streamID);
			p.AddClauseParameter(BelIDFieldID, belID);

			return Fetch(adapter, p);
		}
		//
		public static TransferProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload ends here; a caller with other conditions can build its own
			// QueryParameterList and call this one directly.
			return adapter.Fetch<TransferProtokollItem>(parameters);
		}
		//
		//**********************************************************
		// Delete
		//**********************************************************
		//
		public static bool Delete(IEntityAdapter adapter, short mandant, int downloadID, int streamID, int belID)
		{
			// Builds a throwaway item holding only the key, with no adapter of its own, because
			// the adapter is handed the item directly. The result is the IsSucceeded flag of
			// TryDelete, and a null adapter throws NullReferenceException before anything is
			// deleted.
			TransferProtokollItem item = new TransferProtokollItem(mandant, downloadID, streamID, belID);
			return adapter.TryDelete(item).IsSucceeded;
		}
		/// <summary>
		/// This class declares no child sets, so there is no child key to copy; compare
		/// TransferXMLItem, which fills its schema children here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
