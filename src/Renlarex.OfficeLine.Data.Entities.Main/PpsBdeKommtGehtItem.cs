namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single item of the
    /// <see cref="PpsBdeKommtGehtSet"/> entity set.
    /// </summary>
    [System.Serializable()]
    public class PpsBdeKommtGehtItem : EntityItem
    {
        #region Static fields

        /// <summary>
        /// The field ID of the <see cref="BuchungsId"/> property.
        /// </summary>
        public const string BuchungsIdFieldID = "BuchungsId";

        /// <summary>
        /// The field ID of the <see cref="Mandant"/> property.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>
        /// The field ID of the <see cref="Mitarbeiternummer"/> property.
        /// </summary>
        public const string MitarbeiternummerFieldID = "Mitarbeiternummer";
        /// <summary>
        /// The field ID of the <see cref="Periode"/> property.
        /// </summary>
        public const string PeriodeFieldID = "Periode";
        /// <summary>
        /// The field ID of the <see cref="DatumZeitKommt"/> property.
        /// </summary>
        public const string DatumZeitKommtFieldID = "DatumZeitKommt";
        /// <summary>
        /// The field ID of the <see cref="DatumZeitGeht"/> property.
        /// </summary>
        public const string DatumZeitGehtFieldID = "DatumZeitGeht";
        /// <summary>
        /// The field ID of the <see cref="Pause"/> property.
        /// </summary>
        public const string PauseFieldID = "Pause";
        /// <summary>
        /// The field ID of the <see cref="DatumZeitKommtTats"/> property.
        /// </summary>
        public const string DatumZeitKommtTatsFieldID = "DatumZeitKommtTats";
        /// <summary>
        /// The field ID of the <see cref="DatumZeitGehtTats"/> property.
        /// </summary>
        public const string DatumZeitGehtTatsFieldID = "DatumZeitGehtTats";
        /// <summary>
        /// The field ID of the <see cref="IstGebucht"/> property.
        /// </summary>
        public const string IstGebuchtFieldID = "IstGebucht";
        /// <summary>
        /// The field ID of the <see cref="Timestamp"/> property.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeKommtGehtItem"/> item.
        /// </summary>
        public PpsBdeKommtGehtItem() { }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeKommtGehtItem"/> item by
        /// setting the primary key.
        /// </summary>
        public PpsBdeKommtGehtItem(int buchungsId, short mandant)
        {
            // Both key fields are set here, because Fetch, Delete and FindItem all match on the
            // pair of BuchungsId and Mandant. An item built without Mandant would address a
            // different company's record.
            this.BuchungsId = buchungsId;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeKommtGehtItem"/> item
        /// by defining its original <paramref name="source"/> item.
        /// </summary>
        public PpsBdeKommtGehtItem(PpsBdeKommtGehtItem source)
        {
            // The item is filled from the source through Clone and not through the property
            // setters, so no field is set one by one here.
            this.Clone(source);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the BuchungsId.
        /// </summary>
        /// <value>The BuchungsId. May not be <see langword="null"/>.</value>
        public int BuchungsId
        {
            // The getter reads the field as Int32. The int type of the key in the constructor,
            // Fetch and Delete has to stay in step with it.
            get { return GetInt32(BuchungsIdFieldID); }
            set { this[BuchungsIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mandant.
        /// </summary>
        /// <value>The Mandant. May not be <see langword="null"/>.</value>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mitarbeiternummer.
        /// </summary>
        /// <value>The Mitarbeiternummer. Maximum length: 12. May be <see langword="null"/>.</value>
        public string Mitarbeiternummer
        {
            // The string is read as nullable. Use MitarbeiternummerValue only when a value is
            // required, because that property throws on null.
            get { return GetNullableString(MitarbeiternummerFieldID); }
            set { this[MitarbeiternummerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Mitarbeiternummer when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string MitarbeiternummerValue
        {
            // This getter throws InvalidOperationException when the field holds no value. Check
            // Mitarbeiternummer for null first if the booking may be incomplete.
            get { return GetString(MitarbeiternummerFieldID); }
        }

        /// <summary>
        /// Gets or sets the Periode.
        /// </summary>
        /// <value>The Periode. May be <see langword="null"/>.</value>
        public int? Periode
        {
            get { return GetNullableInt32(PeriodeFieldID); }
            set { this[PeriodeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Periode when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int PeriodeValue
        {
            // This getter throws when Periode is null. Use Periode wherever an unbooked or open
            // record can occur.
            get { return GetInt32(PeriodeFieldID); }
        }

        /// <summary>
        /// Gets or sets the DatumZeitKommt.
        /// </summary>
        /// <value>The DatumZeitKommt. May be <see langword="null"/>.</value>
        public System.DateTime? DatumZeitKommt
        {
            get { return GetNullableDateTime(DatumZeitKommtFieldID); }
            set { this[DatumZeitKommtFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitKommt when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.DateTime DatumZeitKommtValue
        {
            // This getter throws when no arrival time is stored. Read DatumZeitKommt to test for
            // that case without an exception.
            get { return GetDateTime(DatumZeitKommtFieldID); }
        }

        /// <summary>
        /// Gets or sets the DatumZeitGeht.
        /// </summary>
        /// <value>The DatumZeitGeht. May be <see langword="null"/>.</value>
        public System.DateTime? DatumZeitGeht
        {
            // This value stays null while the employee has not clocked out. Code that reads
            // DatumZeitGehtValue must handle that open state first.
            get { return GetNullableDateTime(DatumZeitGehtFieldID); }
            set { this[DatumZeitGehtFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitGeht when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.DateTime DatumZeitGehtValue
        {
            get { return GetDateTime(DatumZeitGehtFieldID); }
        }

        /// <summary>
        /// Gets or sets the Pause.
        /// </summary>
        /// <value>The Pause. May be <see langword="null"/>.</value>
        public decimal? Pause
        {
            // The break is stored as a decimal and may be null. PauseValue throws in that case, so
            // sums over bookings should read Pause and treat null explicitly.
            get { return GetNullableDecimal(PauseFieldID); }
            set { this[PauseFieldID] = value; }
        }

        /// <summary>
        /// Gets the Pause when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal PauseValue
        {
            get { return GetDecimal(PauseFieldID); }
        }

        /// <summary>
        /// Gets or sets the DatumZeitKommtTats.
        /// </summary>
        /// <value>The DatumZeitKommtTats. May be <see langword="null"/>.</value>
        public System.DateTime? DatumZeitKommtTats
        {
            // This value is kept apart from DatumZeitKommt, so both times are stored for each
            // booking. Changing one never changes the other.
            get { return GetNullableDateTime(DatumZeitKommtTatsFieldID); }
            set { this[DatumZeitKommtTatsFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitKommtTats when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.DateTime DatumZeitKommtTatsValue
        {
            get { return GetDateTime(DatumZeitKommtTatsFieldID); }
        }

        /// <summary>
        /// Gets or sets the DatumZeitGehtTats.
        /// </summary>
        /// <value>The DatumZeitGehtTats. May be <see langword="null"/>.</value>
        public System.DateTime? DatumZeitGehtTats
        {
            get { return GetNullableDateTime(DatumZeitGehtTatsFieldID); }
            set { this[DatumZeitGehtTatsFieldID] = value; }
        }

        /// <summary>
        /// Gets the DatumZeitGehtTats when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.DateTime DatumZeitGehtTatsValue
        {
            get { return GetDateTime(DatumZeitGehtTatsFieldID); }
        }

        /// <summary>
        /// Gets or sets the IstGebucht.
        /// </summary>
        /// <value>The IstGebucht. May not be <see langword="null"/>.</value>
        public bool IstGebucht
        {
            // The flag is stored as a short. Any nonzero value reads as true, so both -1 and 1 in
            // the column mean booked.
            get { return System.Convert.ToBoolean(GetInt16(IstGebuchtFieldID)); }
            set
            {
                if (value)
                {
                    // True is written as -1 and false as 0. Other code that reads the raw column
                    // has to expect -1 rather than 1 for true.
                    this[IstGebuchtFieldID] = (short)-1;
                }
                else
                {
                    this[IstGebuchtFieldID] = (short)0;
                }
            }
        }

        /// <summary>
        /// Gets or sets the Timestamp.
        /// </summary>
        /// <value>The Timestamp. May be <see langword="null"/>.</value>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // This byte array is the row version that the adapter keeps. It is hidden from binding
            // and should not be set by callers.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        #region Methods

        /// <summary>
        /// When overridden in a derived class, gets the <see cref="System.Type"/> of the
        /// underlying entity.
        /// </summary>
        public override System.Type EntityType
        {
            get { return typeof(PpsBdeKommtGehtItem); }
        }

        /// <summary>
        /// Creates a new item for the given <paramref name="adapter"/>.
        /// </summary>
        public static PpsBdeKommtGehtItem Create(IEntityAdapter adapter, int buchungsId, short mandant)
        {
            // Create only builds the item in memory with its key and binds it to the adapter.
            // Nothing is written until the adapter saves it.
            PpsBdeKommtGehtItem item = new PpsBdeKommtGehtItem(buchungsId, mandant);
            item.Adapter = adapter;

            return item;
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeKommtGehtItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        ///<returns>A <see cref="PpsBdeKommtGehtItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeKommtGehtItem Fetch(IEntityAdapter adapter, int buchungsId, short mandant)
        {
            return Fetch(adapter, buchungsId, mandant, false);
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeKommtGehtItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        /// <returns>A <see cref="PpsBdeKommtGehtItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeKommtGehtItem Fetch(IEntityAdapter adapter,
                                                int buchungsId, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // When true, the read may see uncommitted data from other transactions. The shorter
            // overload always passes false.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BuchungsIdFieldID, buchungsId);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            // Both key fields go into the clause, so at most one record matches. The adapter
            // returns null when none exists.
            return Fetch(adapter, parameters);
		}

        public static PpsBdeKommtGehtItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeKommtGehtItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int buchungsId, short mandant)
        {
			// Delete needs only the key, so a bare item with just the key set is built. No
			// Timestamp is loaded for it.
			PpsBdeKommtGehtItem item = new PpsBdeKommtGehtItem (buchungsId, mandant);
            // The result of TryDelete is returned as a bool, so a failed delete gives false
            // instead of an exception.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// This override is left empty because the item has no child sets whose keys would have to
        /// follow it.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
