/*
 * Links one Auswertungskreis to one Journal. Both are Int16 and together form the key; Timestamp
 * is the only other field. Create, Fetch and Delete work on that two-part key through an
 * IEntityAdapter, following the same pattern as the other items.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class AuswertungskreiseJournaleItem : EntityItem
	{
		/// <summary />
		public const string AuswertungskreisFieldID = "Auswertungskreis";
		/// <summary />
		public const string JournalFieldID = "Journal";
		/// <summary />
		public const string TimestampFieldID = "Timestamp";

		#region Construction
		/// <summary />
		public AuswertungskreiseJournaleItem() : base() { }

		/// <summary />
		public AuswertungskreiseJournaleItem(System.Int16 auswertungskreis, System.Int16 journal) : this()
		{
			// Both key fields are set; there are no data fields beyond Timestamp, which stays
			// unset.
			this.Auswertungskreis = auswertungskreis;
			this.Journal = journal;
		}

		/// <summary />
		public AuswertungskreiseJournaleItem(AuswertungskreiseJournaleItem source) : this() { base.Clone(source); }

		#endregion
		#region Custom Property Access
		/// <summary />
		public System.Int16 Auswertungskreis
		{
			get { return this.GetInt16(AuswertungskreisFieldID); }
			set { this[AuswertungskreisFieldID] = value; }
		}

		/// <summary />
		public System.Int16 Journal
		{
			get { return this.GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(AuswertungskreiseJournaleItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static AuswertungskreiseJournaleItem Create(IEntityAdapter adapter, System.Int16 auswertungskreis, System.Int16 journal)
		{
			// Create only builds the keyed item and attaches the adapter; there is no database
			// call.
			AuswertungskreiseJournaleItem e = new AuswertungskreiseJournaleItem(auswertungskreis, journal);
			e.Adapter = adapter;
			return e;
		}

		/// <summary />
		public static AuswertungskreiseJournaleItem Fetch(IEntityAdapter adapter, System.Int16 auswertungskreis, System.Int16 journal)
		{
			// Passes false for uncommittedSnapshot, so the read is committed.
			return AuswertungskreiseJournaleItem.Fetch(adapter, auswertungskreis, journal, false);
		}

		/// <summary />
		public static AuswertungskreiseJournaleItem Fetch(IEntityAdapter adapter, System.Int16 auswertungskreis, System.Int16 journal, bool uncommittedSnapshot)
		{
			// Both key parts become clause parameters. There is no Mandant field on this item, so
			// none is added.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(AuswertungskreisFieldID, auswertungskreis);
			p.AddClauseParameter(JournalFieldID, journal);
			return AuswertungskreiseJournaleItem.Fetch(adapter, p);
		}

		/// <summary />
		public static AuswertungskreiseJournaleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungskreiseJournaleItem>(parameters);
		}

		/// <summary />
		public static bool Delete(IEntityAdapter adapter, System.Int16 auswertungskreis, System.Int16 journal)
		{
			// Builds a key-only item and passes it to TryDelete without fetching first; only the
			// IsSucceeded flag is returned.
			AuswertungskreiseJournaleItem entity = new AuswertungskreiseJournaleItem(auswertungskreis, journal);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		/// <summary>Is called to update child entiteis which relate only to a subset of fields</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) { }
	}
}
