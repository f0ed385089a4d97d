/*
 * Maps one log row keyed by LogID and Mandant, with a nullable DatumZeit, ErrorMsg and a
 * Timestamp, onto properties backed by the base EntityItem fields. Static Create, Fetch and Delete
 * helpers pass the two key values to an IEntityAdapter, the keyed Fetch overloads chaining down to
 * the QueryParameterList overload.
 */
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenFibuLogItem : EntityItem
    {
	    public const string LogIDFieldID = "LogID";
	    public const string MandantFieldID = "Mandant";
	    public const string DatumZeitFieldID = "DatumZeit";
	    public const string ErrorMsgFieldID = "ErrorMsg";
	    public const string TimestampFieldID = "Timestamp";

	    public PpsRueckmeldungenFibuLogItem()
	    {
	    }

	    public PpsRueckmeldungenFibuLogItem(int logID, short mandant)
	    {
		    LogID = logID;
		    Mandant = mandant;
	    }

	    public PpsRueckmeldungenFibuLogItem(PpsRueckmeldungenFibuLogItem source)
	    {
		    // Clone has to run first, since a LogID assigned before it would be overwritten by the
		    // source's value; the copy ends with the source's other fields and LogID 0.
		    base.Clone(source);
		    LogID = 0;
	    }

		public int LogID
		{
			get
			{
				return GetInt32(LogIDFieldID);
			}
			set
			{
				this[LogIDFieldID] = value;
			}
		}
		
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		public System.DateTime? DatumZeit
		{
			get
			{
				return GetNullableDateTime(DatumZeitFieldID);
			}
			set
			{
				this[DatumZeitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime DatumZeitValue
		{
			get
			{
				return GetDateTime(DatumZeitFieldID);
			}
		}

		/// <summary>
		/// Read through GetNullableString, whereas ErrorMsgValue reads the same field through
		/// GetString; only ErrorMsg has a setter.
		/// </summary>
		public string ErrorMsg
		{
			get
			{
				return GetNullableString(ErrorMsgFieldID);
			}
			set
			{
				this[ErrorMsgFieldID] = value;
			}
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ErrorMsgValue
		{
			get
			{
				return GetString(ErrorMsgFieldID);
			}
		}
				
		/// <summary>
		/// Raw bytes through GetBytes, hidden from property browsing by Browsable(false) and marked
		/// HiddenForDataBinding.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		public override System.Type EntityType => typeof(PpsRueckmeldungenFibuLogItem);

		public static PpsRueckmeldungenFibuLogItem Create(IEntityAdapter adapter, int logID, short mandant)
		{
			// Only LogID and Mandant are set; this method calls nothing on the adapter.
			return new PpsRueckmeldungenFibuLogItem(logID, mandant) { Adapter = adapter };
		}

		public static PpsRueckmeldungenFibuLogItem Fetch(IEntityAdapter adapter, int logID, short mandant)
		{
			return Fetch(adapter, logID, mandant, false);
		}
		
		public static PpsRueckmeldungenFibuLogItem Fetch(IEntityAdapter adapter, int logID, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsRueckmeldungenFibuLogItem.LogIDFieldID, logID);
			parameters.AddClauseParameter(PpsRueckmeldungenFibuLogItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static PpsRueckmeldungenFibuLogItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsRueckmeldungenFibuLogItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int logID, short mandant)
		{
			// Deletes by key alone: a new item with LogID and Mandant goes to TryDelete and its
			// IsSucceeded flag is returned.
			var target = new PpsRueckmeldungenFibuLogItem(logID, mandant);
			return adapter.TryDelete(target).IsSucceeded;
		}

		/// <summary>
		/// Empty, so child entities have no effect here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
