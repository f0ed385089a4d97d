/*
 * Defines a serializable entity item whose values all live in the base item under their FieldID
 * strings. Each property getter reads through a typed Get helper, and each setter writes through
 * the item's indexer with the same key. Ten fields, from KstStelle to Ebene, form the identity
 * that the key constructor fills and that Fetch and Delete pass to an IEntityAdapter. The other
 * fields are optional, and each has a read/write nullable property plus a read-only ...Value twin
 * over the same key. Create attaches an adapter to a new in-memory item, every Fetch overload ends
 * in one adapter call, and Delete reports whether the adapter's delete succeeded.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    
    /// <summary>
    /// TempKostenumsatz data entity item class.
    /// </summary>
    [Serializable()]
    public class TempKostenumsatzItem : EntityItem
    {
        #region Fields

        /// <summary>
        /// Each FieldID string is the single key for one value. The property getter and setter use
        /// it against the base item, and Fetch uses it as the clause parameter name, so one
        /// constant drives both. TempKostenumsatzSet uses matching string literals in Fetch and
        /// FindItem instead of these constants, so those must change by hand if a constant changes.
        /// </summary>
        public const string KstStelleFieldID = "KstStelle";
        public const string SaKtoFieldID = "SaKto";
        public const string PeriodeFieldID = "Periode";
        public const string PlanungFieldID = "Planung";
        public const string KstTypFieldID = "KstTyp";
        public const string MandantFieldID = "Mandant";
        public const string JournalFieldID = "Journal";
        public const string ConnIDFieldID = "ConnID";
        public const string TaskIDFieldID = "TaskID";
        public const string EbeneFieldID = "Ebene";
        /// <summary>
        /// Jahr through Timestamp are outside the ten-field identity. The key constructor, Fetch
        /// and Delete never set or send them.
        /// </summary>
        public const string JahrFieldID = "Jahr";
        public const string SollFieldID = "Soll";
        public const string HabenFieldID = "Haben";
        public const string SaldovortragFieldID = "Saldovortrag";
        public const string SortierungFieldID = "Sortierung";
        public const string VerdichtungAufFieldID = "VerdichtungAuf";
        public const string TimestampFieldID = "Timestamp";

        #region Properties

        /// <summary>
        /// Gets or sets the KstStelle.
        /// </summary>
        public string KstStelle
        {
            // The key constructor sets this as the first of the ten identity values. Getter and
            // setter share KstStelleFieldID, so whatever is written here is what the getter
            // returns.
            get
            {
                return GetString(KstStelleFieldID);
            }
            set
            {
                this[KstStelleFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the SaKto.
        /// </summary>
        public string SaKto
        {
            get
            {
                return GetString(SaKtoFieldID);
            }
            set
            {
                this[SaKtoFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Periode.
        /// </summary>
        public int Periode
        {
            get
            {
                // Periode and ConnID are the only key fields typed int and read with GetInt32. The
                // other numeric key fields are short and are read with GetInt16.
                return GetInt32(PeriodeFieldID);
            }
            set
            {
                this[PeriodeFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Planung.
        /// </summary>
        public short Planung
        {
            get
            {
                return GetInt16(PlanungFieldID);
            }
            set
            {
                this[PlanungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the KstTyp.
        /// </summary>
        public short KstTyp
        {
            get
            {
                return GetInt16(KstTypFieldID);
            }
            set
            {
                this[KstTypFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Mandant.
        /// </summary>
        public short Mandant
        {
            get
            {
                // Here Mandant is part of the identity. It is also the only clause the set's
                // Fetch(adapter, mandant) sends, so that fetch can return rows that differ in any
                // of the other nine key values.
                return GetInt16(MandantFieldID);
            }
            set
            {
                this[MandantFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Journal.
        /// </summary>
        public short Journal
        {
            get
            {
                return GetInt16(JournalFieldID);
            }
            set
            {
                this[JournalFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the ConnID.
        /// </summary>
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

        /// <summary>
        /// Gets or sets the TaskID.
        /// </summary>
        public short TaskID
        {
            get
            {
                return GetInt16(TaskIDFieldID);
            }
            set
            {
                this[TaskIDFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Ebene.
        /// </summary>
        public short Ebene
        {
            get
            {
                return GetInt16(EbeneFieldID);
            }
            set
            {
                this[EbeneFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Jahr.
        /// </summary>
        public short? Jahr
        {
            get
            {
                // Jahr is typed short?, so its setter accepts null and its getter can return null.
                // JahrValue below reads the same key through the non-nullable GetInt16.
                return GetNullableInt16(JahrFieldID);
            }
            set
            {
                this[JahrFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the JahrValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short JahrValue
        {
            get
            {
                // JahrValue is a read-only twin of Jahr. Browsable(false) hides it from designers
                // and property grids, and HiddenForDataBinding marks it for exclusion from
                // binding, so each optional field appears once, in its nullable form.
                return GetInt16(JahrFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Soll.
        /// </summary>
        public decimal? Soll
        {
            get
            {
                // Soll, Haben and Saldovortrag follow the same pattern with decimal. Only the
                // nullable property can write the slot, and the ...Value twin can only read it.
                return GetNullableDecimal(SollFieldID);
            }
            set
            {
                this[SollFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the SollValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal SollValue
        {
            get
            {
                return GetDecimal(SollFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Haben.
        /// </summary>
        public decimal? Haben
        {
            get
            {
                return GetNullableDecimal(HabenFieldID);
            }
            set
            {
                this[HabenFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the HabenValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal HabenValue
        {
            get
            {
                return GetDecimal(HabenFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Saldovortrag.
        /// </summary>
        public decimal? Saldovortrag
        {
            get
            {
                // Saldovortrag is stored as given and is not derived from Soll or Haben anywhere
                // in this class.
                return GetNullableDecimal(SaldovortragFieldID);
            }
            set
            {
                this[SaldovortragFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the SaldovortragValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal SaldovortragValue
        {
            get
            {
                return GetDecimal(SaldovortragFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Sortierung.
        /// </summary>
        public string Sortierung
        {
            get
            {
                // For the string fields, both members of the pair are typed string and only the
                // getter differs. Sortierung uses GetNullableString, and SortierungValue uses
                // GetString on the same key.
                return GetNullableString(SortierungFieldID);
            }
            set
            {
                this[SortierungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the SortierungValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string SortierungValue
        {
            get
            {
                return GetString(SortierungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the VerdichtungAuf.
        /// </summary>
        public string VerdichtungAuf
        {
            get
            {
                return GetNullableString(VerdichtungAufFieldID);
            }
            set
            {
                this[VerdichtungAufFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the VerdichtungAufValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string VerdichtungAufValue
        {
            get
            {
                return GetString(VerdichtungAufFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Timestamp.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                // Timestamp is read and written as a raw byte array. It is hidden from binding and
                // browsing like the Value twins, but unlike them it has a setter.
                return GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // This returns the concrete item type. The set's EntityType returns this same item
                // type, not the set type.
                return typeof(TempKostenumsatzItem);
            }
        }

        #endregion Properties

        #endregion Fields

        #region Methods

        #region Constructors

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKostenumsatzItem()
        {
        }

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKostenumsatzItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
        {
            // Values are assigned through the properties, so each key value lands in the same
            // FieldID slot that the getters read, and the optional fields stay unassigned. For
            // example, arguments ("A", "B", 5, 0, 1, 2, 3, 10, 4, 1) give Periode 5, Mandant 2 and
            // ConnID 10, with Jahr, Soll and the rest not set.
            this.KstStelle = kstStelle;
            this.SaKto = saKto;
            this.Periode = periode;
            this.Planung = planung;
            this.KstTyp = kstTyp;
            this.Mandant = mandant;
            this.Journal = journal;
            this.ConnID = connID;
            this.TaskID = taskID;
            this.Ebene = ebene;
        }

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKostenumsatzItem(TempKostenumsatzItem source)
        {
            // The new item's values come from source through the base Clone, not from the key
            // constructor.
            Clone(source);
        }

        #endregion Constructors

        /// <summary>
        /// Create new TempKostenumsatzItem instance.
        /// </summary>
        public static TempKostenumsatzItem Create(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
        {
            // The object initializer runs after the key constructor, so Adapter is set on an item
            // that already holds its ten key values. Nothing is sent to the adapter here.
            return new TempKostenumsatzItem(kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an existing TempKostenumsatzItem instance.
        /// </summary>
        public static TempKostenumsatzItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
        {
            // This defaults uncommittedSnapshot to false, so calling it equals calling the next
            // overload with the same ten values and false.
            return Fetch(adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene, false);
        }

        /// <summary>
        /// Fetches an existing TempKostenumsatzItem instance.
        /// </summary>
        public static TempKostenumsatzItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene, bool uncommittedSnapshot)
        {
            // One clause parameter is added per key field, named by its FieldID, in constructor
            // argument order. All ten go into every fetch made through this overload.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(KstStelleFieldID, kstStelle);
            parameters.AddClauseParameter(SaKtoFieldID, saKto);
            parameters.AddClauseParameter(PeriodeFieldID, periode);
            parameters.AddClauseParameter(PlanungFieldID, planung);
            parameters.AddClauseParameter(KstTypFieldID, kstTyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(JournalFieldID, journal);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(TaskIDFieldID, taskID);
            parameters.AddClauseParameter(EbeneFieldID, ebene);
            // This hands over to the parameter-list overload, which is the only Fetch overload
            // that calls the adapter.
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing TempKostenumsatzItem instance.
        /// </summary>
        public static TempKostenumsatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every Fetch overload ends here. A caller with a different filter can build its own
            // QueryParameterList and call this overload directly.
            return adapter.Fetch<TempKostenumsatzItem>(parameters);
        }

        /// <summary>
        /// Deletes an existing TempKostenumsatzItem instance.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
        {
            // Delete needs no prior fetch. It builds a fresh item from the key alone, with no
            // Adapter assigned and no optional fields, and hands it to the adapter.
            TempKostenumsatzItem item = new TempKostenumsatzItem(kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene);
            // Only IsSucceeded of the TryDelete result is returned, so a caller sees true or false
            // with no further detail.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Checks and updates dependent entity data.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion Methods
    }
}
