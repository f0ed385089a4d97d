/*
 * Maps one row keyed by RueckmeldungID, FibuTan and Mandant onto typed properties that read and
 * write the base EntityItem fields under the field ID constants. Optional values (UebergabeDatum,
 * Menge, SummeLohn, SummeMaterial) come in pairs: a nullable property with a setter and a
 * read-only ...Value property reading the same field through the non-nullable getter. Static
 * Create, Fetch and Delete helpers build items or query parameters from the three key values and
 * pass them to an IEntityAdapter, the keyed Fetch overloads chaining to the QueryParameterList
 * overload.
 */
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenFibuItem : EntityItem
    {
	    public const string RueckmeldungIDFieldID = "RueckmeldungID";
	    public const string FibuTanFieldID = "FibuTan";
	    public const string MandantFieldID = "Mandant";
	    public const string UebergabeDatumFieldID = "UebergabeDatum";
	    public const string MengeFieldID = "Menge";
	    public const string SummeLohnFieldID = "SummeLohn";
	    public const string SummeMaterialFieldID = "SummeMaterial";
	    public const string IstStornoFieldID = "IstStorno";
	    public const string TimestampFieldID = "Timestamp";

	    public PpsRueckmeldungenFibuItem()
	    {
	    }

	    /// <summary>
	    /// Sets only the three key fields; the date, the amounts, IstStorno and Timestamp are left
	    /// unset.
	    /// </summary>
	    public PpsRueckmeldungenFibuItem(int rueckmeldungID, int fibuTan, short mandant) 
	    {
		    RueckmeldungID = rueckmeldungID;
		    FibuTan = fibuTan;
		    Mandant = mandant;
	    }

	    public PpsRueckmeldungenFibuItem(PpsRueckmeldungenFibuItem source) 
	    {
		    // Takes field values from source through the base Clone and resets no key afterwards.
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
		
		public int FibuTan
		{
			get
			{
				return GetInt32(FibuTanFieldID);
			}
			set
			{
				this[FibuTanFieldID] = value;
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

		public System.DateTime? UebergabeDatum
		{
			get
			{
				return GetNullableDateTime(UebergabeDatumFieldID);
			}
			set
			{
				this[UebergabeDatumFieldID] = value;
			}
		}
		
		/// <summary>
		/// Non-nullable, read-only view of UebergabeDatum through GetDateTime, marked
		/// Browsable(false) and HiddenForDataBinding.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime UebergabeDatumValue
		{
			get
			{
				return GetDateTime(UebergabeDatumFieldID);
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
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}

		public decimal? SummeLohn
		{
			get
			{
				return GetNullableDecimal(SummeLohnFieldID);
			}
			set
			{
				this[SummeLohnFieldID] = value;
			}
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SummeLohnValue
		{
			get
			{
				return GetDecimal(SummeLohnFieldID);
			}
		}

		public decimal? SummeMaterial
		{
			get
			{
				return GetNullableDecimal(SummeMaterialFieldID);
			}
			set
			{
				this[SummeMaterialFieldID] = value;
			}
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SummeMaterialValue
		{
			get
			{
				return GetDecimal(SummeMaterialFieldID);
			}
		}

		/// <summary>
		/// Stored as a short: setting true writes -1 and false writes 0, and reading converts any
		/// nonzero value to true, so a stored 1 reads as true too.
		/// </summary>
		public bool IstStorno
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(IstStornoFieldID));
			}
			set
			{
				if (value)
					this[IstStornoFieldID] = (short) -1;
				else
					this[IstStornoFieldID] = (short) 0;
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

		public override System.Type EntityType => typeof(PpsRueckmeldungenFibuItem);
		
		public static PpsRueckmeldungenFibuItem Create(IEntityAdapter adapter, int rueckmeldungID, int fibuTan, short mandant)
		{
			// Attaches the adapter to a new item holding only the keys; no adapter call happens
			// here.
			return new PpsRueckmeldungenFibuItem(rueckmeldungID, fibuTan, mandant) { Adapter = adapter };
		}
		
		public static PpsRueckmeldungenFibuItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int fibuTan, short mandant)
		{
			return Fetch(adapter, rueckmeldungID, fibuTan, mandant, false);
		}

		public static PpsRueckmeldungenFibuItem Fetch(IEntityAdapter adapter, int rueckmeldungID, int fibuTan, short mandant, bool uncommittedSnapshot)
		{
			// The three key values become clause parameters named by the field ID constants, and
			// uncommittedSnapshot is carried on the parameter list rather than as a clause.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsRueckmeldungenFibuItem.RueckmeldungIDFieldID, rueckmeldungID);
			parameters.AddClauseParameter(PpsRueckmeldungenFibuItem.FibuTanFieldID, fibuTan);
			parameters.AddClauseParameter(PpsRueckmeldungenFibuItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static PpsRueckmeldungenFibuItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsRueckmeldungenFibuItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int rueckmeldungID, int fibuTan, short mandant)
		{
			// A transient item with only the keys is what TryDelete receives; success comes back
			// as a bool from IsSucceeded.
			var target = new PpsRueckmeldungenFibuItem(rueckmeldungID, fibuTan, mandant);
			return adapter.TryDelete(target).IsSucceeded;
		}

		/// <summary>
		/// Empty, so a child entity passed in leaves this item unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
