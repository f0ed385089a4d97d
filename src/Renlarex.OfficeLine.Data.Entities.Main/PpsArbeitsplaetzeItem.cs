/*
 * Represents one record keyed by Arbeitsplatznummer and Mandant, storing its values in the
 * inherited EntityItem field store under the string IDs declared below. Typed properties read
 * through the base getter matching their type and write through the inherited indexer with the
 * same ID. Create, Fetch and Delete turn a key, or a QueryParameterList, into calls on an
 * IEntityAdapter, and the Fetch overloads all lead into the parameter-list one. Two flags,
 * Pausenabzug and Aktiv, are Int16 fields exposed as Boolean, with -1 meaning true.
 */
using System;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Serializable entity whose field values are kept by EntityItem. This subclass adds typed
	/// accessors, key-based factories and the EntityType override, keyed on Arbeitsplatznummer plus
	/// Mandant.
	/// </summary>
	[Serializable]
	public class PpsArbeitsplaetzeItem : EntityItem
	{
		#region Public Constants

		/// <summary>
		/// Each ID serves as the getter key, the indexer key and the clause name in Fetch; the
		/// first two IDs make up the record key.
		/// </summary>
		public const String ArbeitsplatznummerFieldID = "Arbeitsplatznummer";
		public const String MandantFieldID = "Mandant";
		public const String Bezeichnung1FieldID = "Bezeichnung1";
		public const String Bezeichnung2FieldID = "Bezeichnung2";
		public const String MatchcodeFieldID = "Matchcode";
		public const String MemoFieldID = "Memo";
		public const String SchichtplannummerFieldID = "Schichtplannummer";
		/// <summary>
		/// Wartezeittext and Wartezeit are separate fields. Nothing here derives one from the other
		/// or keeps them consistent.
		/// </summary>
		public const String WartezeittextFieldID = "Wartezeittext";
		public const String WartezeitFieldID = "Wartezeit";
		public const String LeistungsgradFieldID = "Leistungsgrad";
		public const String LohnkostenBetriebFieldID = "LohnkostenBetrieb";
		public const String ArbeitsplatzkostenBetriebFieldID = "ArbeitsplatzkostenBetrieb";
		public const String LohnkostenRuestenFieldID = "LohnkostenRuesten";
		public const String ArbeitsplatzkostenRuestenFieldID = "ArbeitsplatzkostenRuesten";
		public const String ZusatzkostenFieldID = "Zusatzkosten";
		public const String KostenstelleFieldID = "Kostenstelle";
		public const String KostentraegerFieldID = "Kostentraeger";
		/// <summary>
		/// Pausenabzug is stored as an Int16 and exposed as a Boolean by its property.
		/// </summary>
		public const String PausenabzugFieldID = "Pausenabzug";
		public const String FertigungsgemeinkostenzuschlagFieldID = "Fertigungsgemeinkostenzuschlag";
		/// <summary>
		/// NurBarcode is a String field, not one of the Int16-backed Boolean flags.
		/// </summary>
		public const String NurBarcodeFieldID = "NurBarcode";
		public const String AktivFieldID = "Aktiv";
		public const String BdeTerminalIdFieldID = "BdeTerminalId";
		/// <summary>
		/// Timestamp is a byte array with no nullable/Value pair.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		public PpsArbeitsplaetzeItem() : base() { }

		/// <summary>
		/// Sets both key fields through their properties; Create and Delete build their items with
		/// this constructor.
		/// </summary>
		public PpsArbeitsplaetzeItem(String arbeitsplatznummer, Int16 mandant)
		{
			this.Arbeitsplatznummer = arbeitsplatznummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor. All copying of field values is left to the inherited Clone.
		/// </summary>
		public PpsArbeitsplaetzeItem(PpsArbeitsplaetzeItem source)
		{
			Clone(source);
		}
		#endregion

		#region Properties

		/// <summary>
		/// Setter/Getter for Arbeitsplatznummer
		/// </summary>
		public String Arbeitsplatznummer
		{
			// Key fields use the non-nullable getters and have no Value variants.
			get { return base.GetString(ArbeitsplatznummerFieldID); }
			set { this[ArbeitsplatznummerFieldID] = (value); }
		}
    
		/// <summary>
		/// Setter/Getter for Mandant
		/// </summary>
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = (value); }
		}

		/// <summary>
		/// Setter/Getter for Bezeichnung1
		/// </summary>
		public String Bezeichnung1
		{
			// Nullable read. Bezeichnung1Value reads the same ID with GetString, so the two differ
			// only in how the base class treats a missing value.
			get { return base.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = (value); }
		}

    /// <summary>
    /// Getter for Bezeichnung1
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String Bezeichnung1Value
		{
			// Hidden, read-only companion with no setter; every write goes through Bezeichnung1.
			get { return base.GetString(Bezeichnung1FieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Bezeichnung2
		/// </summary>
		public String Bezeichnung2
		{
			get { return base.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = (value); }
		}

    /// <summary>
    /// Getter for Bezeichnung2
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String Bezeichnung2Value
		{
			get { return base.GetString(Bezeichnung2FieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Matchcode
		/// </summary>
		public String Matchcode
		{
			get { return base.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Matchcode
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String MatchcodeValue
		{
			get { return base.GetString(MatchcodeFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Memo
		/// </summary>
		public String Memo
		{
			get { return base.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Memo
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String MemoValue
		{
			get { return base.GetString(MemoFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Schichtplannummer
		/// </summary>
		public String Schichtplannummer
		{
			get { return base.GetNullableString(SchichtplannummerFieldID); }
			set { this[SchichtplannummerFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Schichtplannummer
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String SchichtplannummerValue
		{
			get { return base.GetString(SchichtplannummerFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Wartezeittext
		/// </summary>
		public String Wartezeittext
		{
			get { return base.GetNullableString(WartezeittextFieldID); }
			set { this[WartezeittextFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Wartezeittext
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String WartezeittextValue
		{
			get { return base.GetString(WartezeittextFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Wartezeit
		/// </summary>
		public Decimal? Wartezeit
		{
			get { return base.GetNullableDecimal(WartezeitFieldID); }
			set { this[WartezeitFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Wartezeit
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal WartezeitValue
		{
			get { return base.GetDecimal(WartezeitFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Leistungsgrad
		/// </summary>
		public Decimal? Leistungsgrad
		{
			// The Decimal? type leaves room for a missing value, which LeistungsgradValue,
			// returning a plain Decimal, cannot express.
			get { return base.GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Leistungsgrad
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal LeistungsgradValue
		{
			// What this returns for an empty field is decided by GetDecimal; use Leistungsgrad
			// where absence must be told apart from a number.
			get { return base.GetDecimal(LeistungsgradFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for LohnkostenBetrieb
		/// </summary>
		public Decimal? LohnkostenBetrieb
		{
			// The four cost fields and Zusatzkosten are stored independently; no property here
			// sums them or derives one from another.
			get { return base.GetNullableDecimal(LohnkostenBetriebFieldID); }
			set { this[LohnkostenBetriebFieldID] = (value); }
		}

    /// <summary>
    /// Getter for LohnkostenBetrieb
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal LohnkostenBetriebValue
		{
			get { return base.GetDecimal(LohnkostenBetriebFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for ArbeitsplatzkostenBetrieb
		/// </summary>
		public Decimal? ArbeitsplatzkostenBetrieb
		{
			get { return base.GetNullableDecimal(ArbeitsplatzkostenBetriebFieldID); }
			set { this[ArbeitsplatzkostenBetriebFieldID] = (value); }
		}

    /// <summary>
    /// Getter for ArbeitsplatzkostenBetrieb
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal ArbeitsplatzkostenBetriebValue
		{
			get { return base.GetDecimal(ArbeitsplatzkostenBetriebFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for LohnkostenRuesten
		/// </summary>
		public Decimal? LohnkostenRuesten
		{
			get { return base.GetNullableDecimal(LohnkostenRuestenFieldID); }
			set { this[LohnkostenRuestenFieldID] = (value); }
		}

    /// <summary>
    /// Getter for LohnkostenRuesten
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal LohnkostenRuestenValue
		{
			get { return base.GetDecimal(LohnkostenRuestenFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for ArbeitsplatzkostenRuesten
		/// </summary>
		public Decimal? ArbeitsplatzkostenRuesten
		{
			get { return base.GetNullableDecimal(ArbeitsplatzkostenRuestenFieldID); }
			set { this[ArbeitsplatzkostenRuestenFieldID] = (value); }
		}

    /// <summary>
    /// Getter for ArbeitsplatzkostenRuesten
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal ArbeitsplatzkostenRuestenValue
		{
			get { return base.GetDecimal(ArbeitsplatzkostenRuestenFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Zusatzkosten
		/// </summary>
		public Decimal? Zusatzkosten
		{
			get { return base.GetNullableDecimal(ZusatzkostenFieldID); }
			set { this[ZusatzkostenFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Zusatzkosten
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal ZusatzkostenValue
		{
			get { return base.GetDecimal(ZusatzkostenFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Kostenstelle
		/// </summary>
		public String Kostenstelle
		{
			get { return base.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Kostenstelle
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String KostenstelleValue
		{
			get { return base.GetString(KostenstelleFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Kostentraeger
		/// </summary>
		public String Kostentraeger
		{
			get { return base.GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Kostentraeger
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String KostentraegerValue
		{
			get { return base.GetString(KostentraegerFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Pausenabzug
		/// </summary>
		public Boolean Pausenabzug
		{
			// Convert.ToBoolean maps any nonzero Int16 to true. For example, a stored 1 reads as
			// true, just as -1 does, and 0 reads as false.
			get { return Convert.ToBoolean(base.GetInt16(PausenabzugFieldID));}
			// Writes -1 or 0 as an Int16. A value stored as 1 that is read and written back
			// therefore becomes -1.
			set { if(value) this[PausenabzugFieldID] = (Int16)(-1); else this[PausenabzugFieldID] = (Int16)0; }
		}
    
		/// <summary>
		/// Setter/Getter for Fertigungsgemeinkostenzuschlag
		/// </summary>
		public Decimal? Fertigungsgemeinkostenzuschlag
		{
			// Stored exactly as given; no property here applies this surcharge to the cost fields.
			get { return base.GetNullableDecimal(FertigungsgemeinkostenzuschlagFieldID); }
			set { this[FertigungsgemeinkostenzuschlagFieldID] = (value); }
		}

    /// <summary>
    /// Getter for Fertigungsgemeinkostenzuschlag
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public Decimal FertigungsgemeinkostenzuschlagValue
		{
			get { return base.GetDecimal(FertigungsgemeinkostenzuschlagFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for NurBarcode
		/// </summary>
		public String NurBarcode
		{
			get { return base.GetNullableString(NurBarcodeFieldID); }
			set { this[NurBarcodeFieldID] = (value); }
		}

    /// <summary>
    /// Getter for NurBarcode
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String NurBarcodeValue
		{
			get { return base.GetString(NurBarcodeFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Aktiv
		/// </summary>
		public Boolean Aktiv
		{
			// Same mapping as Pausenabzug: nonzero reads as true, true is written as -1, and false
			// as 0.
			get { return Convert.ToBoolean(base.GetInt16(AktivFieldID));}
			set { if(value) this[AktivFieldID] = (Int16)(-1); else this[AktivFieldID] = (Int16)0; }
		}
    
		/// <summary>
		/// Setter/Getter for BdeTerminalId
		/// </summary>
		public String BdeTerminalId
		{
			// Nullable string read. BdeTerminalIdValue reads the same ID through GetString.
			get { return base.GetNullableString(BdeTerminalIdFieldID); }
			set { this[BdeTerminalIdFieldID] = (value); }
		}

    /// <summary>
    /// Getter for BdeTerminalId
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public String BdeTerminalIdValue
		{
			get { return base.GetString(BdeTerminalIdFieldID); }
    }
    
		/// <summary>
		/// Setter/Getter for Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			// Passed through as it is; no constructor or factory method here sets it.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = (value); }
		}
		#endregion

		#region Public Overridden Methods

		/// <summary>
		/// Reports the concrete item type to the base class.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsArbeitsplaetzeItem); }
		}
		#endregion

		#region Public static Methods

		/// <summary>
		/// Builds an item holding only the key and attaches the adapter; no record is loaded or
		/// written by this call.
		/// </summary>
		public static PpsArbeitsplaetzeItem Create(IEntityAdapter adapter, String arbeitsplatznummer, Int16 mandant)
		{
			PpsArbeitsplaetzeItem item = new PpsArbeitsplaetzeItem(arbeitsplatznummer, mandant);
			item.Adapter = adapter;
			return item;
		}

		public static PpsArbeitsplaetzeItem Fetch(IEntityAdapter adapter, String arbeitsplatznummer, Int16 mandant)
		{
			return Fetch(adapter, arbeitsplatznummer, mandant, false);
		}

		/// <summary>
		/// For example, Fetch(a, "W1", 2, false) sets UncommittedSnapshot to false, adds clause
		/// parameters for Arbeitsplatznummer "W1" and Mandant 2, then passes the list on.
		/// </summary>
		public static PpsArbeitsplaetzeItem Fetch(IEntityAdapter adapter, String arbeitsplatznummer, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PpsArbeitsplaetzeItem.ArbeitsplatznummerFieldID, arbeitsplatznummer);
			parameters.AddClauseParameter(PpsArbeitsplaetzeItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload ends here; the result for a missing row is whatever adapter.Fetch
		/// returns.
		/// </summary>
		public static PpsArbeitsplaetzeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsArbeitsplaetzeItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without fetching first, reporting the outcome only through the
		/// IsSucceeded flag of TryDelete.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, String arbeitsplatznummer, Int16 mandant)
		{
			// This item carries only the two key fields and no adapter; it is handed straight to
			// TryDelete.
			PpsArbeitsplaetzeItem item = new PpsArbeitsplaetzeItem(arbeitsplatznummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Protected Overridden Methods

		/// <summary>
		/// Overridden Method responsible for keeping database constraints on detail entities
		/// </summary>
		/// <param name="childEntity"></param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
