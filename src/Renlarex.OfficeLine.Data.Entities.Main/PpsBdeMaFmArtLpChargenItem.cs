namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single item of the
    /// <see cref="PpsBdeMaFmArtLpChargenSet"/> entity set.
    /// </summary>
    [System.Serializable()]
    public class PpsBdeMaFmArtLpChargenItem : EntityItem
    {
        #region Static fields

        /// <summary>
        /// The field ID of the <see cref="BuchungsId"/> property.
        /// </summary>
        public const string BuchungsIdFieldID = "BuchungsId";

        /// <summary>
        /// The field ID of the <see cref="ArtIndex"/> property.
        /// </summary>
        public const string ArtIndexFieldID = "ArtIndex";

        /// <summary>
        /// The field ID of the <see cref="PlatzId"/> property.
        /// </summary>
        public const string PlatzIdFieldID = "PlatzId";

        /// <summary>
        /// The field ID of the <see cref="Charge"/> property.
        /// </summary>
        public const string ChargeFieldID = "Charge";

        /// <summary>
        /// The field ID of the <see cref="ChargeIndex"/> property.
        /// </summary>
        public const string ChargeIndexFieldID = "ChargeIndex";

        /// <summary>
        /// The field ID of the <see cref="Mandant"/> property.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>
        /// The field ID of the <see cref="Menge"/> property.
        /// </summary>
        public const string MengeFieldID = "Menge";
        /// <summary>
        /// The field ID of the <see cref="Timestamp"/> property.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtLpChargenItem"/> item.
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem() { }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtLpChargenItem"/> item by
        /// setting the primary key.
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            // All six values form the key. Charge is a string of at most 40 characters and may not
            // be null.
            this.BuchungsId = buchungsId;
            this.ArtIndex = artIndex;
            this.PlatzId = platzId;
            this.Charge = charge;
            this.ChargeIndex = chargeIndex;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtLpChargenItem"/> item
        /// by defining its original <paramref name="source"/> item.
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem(PpsBdeMaFmArtLpChargenItem source)
        {
            // The item is filled from the source through Clone, so the property setters are not
            // called.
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
            get { return GetInt32(BuchungsIdFieldID); }
            set { this[BuchungsIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the ArtIndex.
        /// </summary>
        /// <value>The ArtIndex. May not be <see langword="null"/>.</value>
        public short ArtIndex
        {
            get { return GetInt16(ArtIndexFieldID); }
            set { this[ArtIndexFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the PlatzId.
        /// </summary>
        /// <value>The PlatzId. May not be <see langword="null"/>.</value>
        public int PlatzId
        {
            get { return GetInt32(PlatzIdFieldID); }
            set { this[PlatzIdFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Charge.
        /// </summary>
        /// <value>The Charge. Maximum length: 40. May not be <see langword="null"/>.</value>
        public string Charge
        {
            // Charge is read through GetString because it is part of the key. The getter throws if
            // the field is empty.
            get { return GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the ChargeIndex.
        /// </summary>
        /// <value>The ChargeIndex. May not be <see langword="null"/>.</value>
        public short ChargeIndex
        {
            // ChargeIndex is stored next to Charge in the key, so it tells apart rows that share
            // the same batch string.
            get { return GetInt16(ChargeIndexFieldID); }
            set { this[ChargeIndexFieldID] = value; }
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
        /// Gets or sets the Menge.
        /// </summary>
        /// <value>The Menge. May be <see langword="null"/>.</value>
        public decimal? Menge
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Gets the Menge when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// Gets or sets the Timestamp.
        /// </summary>
        /// <value>The Timestamp. May be <see langword="null"/>.</value>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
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
            get { return typeof(PpsBdeMaFmArtLpChargenItem); }
        }

        /// <summary>
        /// Creates a new item for the given <paramref name="adapter"/>.
        /// </summary>
        public static PpsBdeMaFmArtLpChargenItem Create(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            // The key passed here is later overwritten with the parent's BuchungsId, ArtIndex,
            // PlatzId and Mandant once the item is added to a related set.
            PpsBdeMaFmArtLpChargenItem item = new PpsBdeMaFmArtLpChargenItem(buchungsId, artIndex, platzId, charge, chargeIndex, mandant);
            item.Adapter = adapter;

            return item;
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtLpChargenItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        ///<returns>A <see cref="PpsBdeMaFmArtLpChargenItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtLpChargenItem Fetch(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            return Fetch(adapter, buchungsId, artIndex, platzId, charge, chargeIndex, mandant, false);
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtLpChargenItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        /// <returns>A <see cref="PpsBdeMaFmArtLpChargenItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtLpChargenItem Fetch(IEntityAdapter adapter,
                                                int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BuchungsIdFieldID, buchungsId);
            parameters.AddClauseParameter(ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PlatzIdFieldID, platzId);
            // The batch string is compared as given. A null charge does not match a stored row,
            // because the field may not be null.
            parameters.AddClauseParameter(ChargeFieldID, charge);
            parameters.AddClauseParameter(ChargeIndexFieldID, chargeIndex);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return Fetch(adapter, parameters);
		}

        public static PpsBdeMaFmArtLpChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeMaFmArtLpChargenItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
			PpsBdeMaFmArtLpChargenItem item = new PpsBdeMaFmArtLpChargenItem (buchungsId, artIndex, platzId, charge, chargeIndex, mandant);
            // The result is false when the delete fails. No exception reaches the caller.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// This override is empty because the batch row has no child sets.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
