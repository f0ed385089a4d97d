/*
 * Maps one row keyed by seven fields (RueckmeldungID, BatchID, Charge, Mandant, PlatzID,
 * SplitIndex, BestandsID) onto typed properties that read and write through the base EntityItem
 * indexer and Get helpers under the field ID constants. The static Create, Fetch and Delete
 * helpers build items or query parameter lists from those seven values and hand them to an
 * IEntityAdapter. The keyed Fetch overloads chain down to the QueryParameterList overload, and the
 * set class reuses the same constants for its lookups.
 */
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenChargenItem : EntityItem
    {
	    /// <summary>
	    /// Each constant is the field name used by the indexer, the Get helpers, the clause
	    /// parameters and the set's predicates, so changing one changes the name in all of these at
	    /// once.
	    /// </summary>
	    public const string RueckmeldungIDFieldID = "RueckmeldungID";
	    public const string BatchIDFieldID = "BatchID";
	    public const string ChargeFieldID = "Charge";
	    public const string MandantFieldID = "Mandant";
	    public const string PlatzIDFieldID = "PlatzID";
	    public const string SplitIndexFieldID = "SplitIndex";
	    public const string BestandsIDFieldID = "BestandsID";
	    public const string MengeFieldID = "Menge";
	    public const string KZBestandBuchenFieldID = "KZBestandBuchen";
	    public const string MengeLPGebuchtFieldID = "MengeLPGebucht";
	    public const string TimestampFieldID = "Timestamp";

	    public PpsRueckmeldungenChargenItem()
	    {
	    }

	    /// <summary>
	    /// Sets only the seven key fields; Menge, KZBestandBuchen, MengeLPGebucht and Timestamp
	    /// stay unset until assigned or loaded.
	    /// </summary>
	    public PpsRueckmeldungenChargenItem(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID) 
	    {
		    RueckmeldungID = rueckmeldungID;
		    BatchID = batchID;
		    Charge = charge;
		    Mandant = mandant;
		    PlatzID = platzID;
		    SplitIndex = splitIndex;
		    BestandsID = bestandsID;
	    }

	    public PpsRueckmeldungenChargenItem(PpsRueckmeldungenChargenItem source) 
	    {
		    // Takes its field values from source through the base Clone and resets nothing
		    // afterwards, unlike the log item's copy constructor.
		    base.Clone(source);
	    }

		public int RueckmeldungID
		{
			get
			{
				return GetInt32(RueckmeldungIDFieldID);
			}
			set
			{
				this[RueckmeldungIDFieldID] = value;
			}
		}
		
		public int BatchID
		{
			get
			{
				return GetInt32(BatchIDFieldID);
			}
			set
			{
				this[BatchIDFieldID] = value;
			}
		}
		
		public string Charge
		{
			get
			{
				return GetString(ChargeFieldID);
			}
			set
			{
				this[ChargeFieldID] = value;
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
		
		public int PlatzID
		{
			get
			{
				return GetInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}
		
		public short SplitIndex
		{
			get
			{
				return GetInt16(SplitIndexFieldID);
			}
			set
			{
				this[SplitIndexFieldID] = value;
			}
		}

		public int BestandsID
		{
			get
			{
				return GetInt32(BestandsIDFieldID);
			}
			set
			{
				this[BestandsIDFieldID] = value;
			}
		}

		public decimal? Menge
		{
			get
			{
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// Read-only counterpart of Menge through GetDecimal, marked Browsable(false) and
		/// HiddenForDataBinding; it has no setter, so writes go through Menge.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}

		/// <summary>
		/// Stored as a short: true is written as -1 and false as 0, while reading converts any
		/// nonzero value to true, so a stored 1 also reads as true and becomes -1 if written back.
		/// </summary>
		public bool KZBestandBuchen
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID));
			}
			set
			{
				if (value)
					this[KZBestandBuchenFieldID] = (short) -1;
				else
					this[KZBestandBuchenFieldID] = (short) 0;
			}
		}

		public decimal? MengeLPGebucht
		{
			get
			{
				return GetNullableDecimal(MengeLPGebuchtFieldID);
			}
			set
			{
				this[MengeLPGebuchtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeLPGebuchtValue
		{
			get
			{
				return GetDecimal(MengeLPGebuchtFieldID);
			}
		}
				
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

		public override System.Type EntityType => typeof(PpsRueckmeldungenChargenItem);
		
		/// <summary>
		/// Builds a new item holding only the key values and attaches the adapter; this method
		/// calls nothing on the adapter.
		/// </summary>
		public static PpsRueckmeldungenChargenItem Create(IEntityAdapter adapter, int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID)
		{
			return new PpsRueckmeldungenChargenItem(rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID) { Adapter = adapter };
		}
		
		public static PpsRueckmeldungenChargenItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID)
		{
			return Fetch(adapter, rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID, false);
		}

		public static PpsRueckmeldungenChargenItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID, bool uncommittedSnapshot)
		{
			// Each of the seven key values becomes a clause parameter named by its field ID
			// constant; uncommittedSnapshot travels on the list, not as a clause.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.RueckmeldungIDFieldID, rueckmeldungID);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.BatchIDFieldID, batchID);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.ChargeFieldID, charge);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.SplitIndexFieldID, splitIndex);
			parameters.AddClauseParameter(PpsRueckmeldungenChargenItem.BestandsIDFieldID, bestandsID);
			return Fetch(adapter, parameters);
		}

		public static PpsRueckmeldungenChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsRueckmeldungenChargenItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID)
		{
			// A fresh item holding just the key values is the delete target, and the outcome comes
			// back as a bool taken from IsSucceeded of the TryDelete result.
			var target = new PpsRueckmeldungenChargenItem(rueckmeldungID, batchID, charge, mandant, platzID, splitIndex, bestandsID);
			return adapter.TryDelete(target).IsSucceeded;
		}

		/// <summary>
		/// Left empty, so a child entity passed here changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
