using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single item of the
    /// PpsBdeMaFmArtLp entity set.
    /// </summary>
    [System.Serializable()]
    public class PpsBdeMaFmArtLpItem : EntityItem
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
        /// <see cref="PpsBdeMaFmArtLpItem"/> item.
        /// </summary>
        public PpsBdeMaFmArtLpItem() { }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtLpItem"/> item by
        /// setting the primary key.
        /// </summary>
        public PpsBdeMaFmArtLpItem(int buchungsId, short artIndex, int platzId, short mandant)
        {
            // All four key fields are set together. PlatzId tells apart the storage places for one
            // article of a booking.
            this.BuchungsId = buchungsId;
            this.ArtIndex = artIndex;
            this.PlatzId = platzId;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtLpItem"/> item
        /// by defining its original <paramref name="source"/> item.
        /// </summary>
        public PpsBdeMaFmArtLpItem(PpsBdeMaFmArtLpItem source)
        {
            // The item is filled from the source through Clone, so the setters are skipped.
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
            // Menge is kept on this row on its own terms. Nothing here adds up the batch
            // quantities below it.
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
            get { return typeof(PpsBdeMaFmArtLpItem); }
        }

        /// <summary>
        /// Creates a new item for the given <paramref name="adapter"/>.
        /// </summary>
        public static PpsBdeMaFmArtLpItem Create(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, short mandant)
        {
            // The item is built in memory only. The parent's UpdateConstrainedData overwrites its
            // key when it is added to RelatedPpsBdeMaFmArtLp.
            PpsBdeMaFmArtLpItem item = new PpsBdeMaFmArtLpItem(buchungsId, artIndex, platzId, mandant);
            item.Adapter = adapter;

            return item;
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtLpItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        ///<returns>A <see cref="PpsBdeMaFmArtLpItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtLpItem Fetch(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, short mandant)
        {
            return Fetch(adapter, buchungsId, artIndex, platzId, mandant, false);
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtLpItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        /// <returns>A <see cref="PpsBdeMaFmArtLpItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtLpItem Fetch(IEntityAdapter adapter,
                                                int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BuchungsIdFieldID, buchungsId);
            parameters.AddClauseParameter(ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PlatzIdFieldID, platzId);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return Fetch(adapter, parameters);
		}

        public static PpsBdeMaFmArtLpItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeMaFmArtLpItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, short mandant)
        {
			PpsBdeMaFmArtLpItem item = new PpsBdeMaFmArtLpItem (buchungsId, artIndex, platzId, mandant);
            // Only this storage place row is deleted through this call. Its batch and serial rows
            // are not removed here.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Gets the related <see cref="PpsBdeMaFmArtLpChargenSet">
        /// PpsBdeMaFmArtLpChargen entities</see>.
        /// </summary>
        /// <value>The
        /// <see cref="PpsBdeMaFmArtLpChargenSet">
        /// PpsBdeMaFmArtLpChargen entities</see>.
        /// If this instance is new (<see cref="State"/> equals
        /// <see cref="EntityDataState.New"/>),
        /// a new <see cref="PpsBdeMaFmArtLpChargenSet"/>
        /// is created.</value>
        /// <returns>The
        ///<see cref="PpsBdeMaFmArtLpChargenSet">
        /// PpsBdeMaFmArtLpChargen entities</see>.
        /// </returns>
        [TypeContainedAttribute(typeof (PpsBdeMaFmArtLpChargenItem))]
        public PpsBdeMaFmArtLpChargenSet RelatedPpsBdeMaFmArtLpChargen
        {
			get
			{
                // Each related set is cached under its own name. A second read returns the same
                // instance without another query.
                PpsBdeMaFmArtLpChargenSet ppsBdeMaFmArtLpChargen = (PpsBdeMaFmArtLpChargenSet)Container.GetChild("RelatedPpsBdeMaFmArtLpChargen");
				if( ppsBdeMaFmArtLpChargen == null )
				{
                    ppsBdeMaFmArtLpChargen = GetRelatedPpsBdeMaFmArtLpChargen();
					// Parent is set so that items added later take on this row's key.
					ppsBdeMaFmArtLpChargen.Parent = this;
                    Container.AddChild("RelatedPpsBdeMaFmArtLpChargen", ppsBdeMaFmArtLpChargen);
				}
                return ppsBdeMaFmArtLpChargen;
			}
		}

		/// <summary>
        /// Gets the related <see cref="PpsBdeMaFmArtLpSerienNrSet">
        /// PpsBdeMaFmArtLpSerienNr entities</see>.
        /// </summary>
        /// <value>The
        /// <see cref="PpsBdeMaFmArtLpSerienNrSet">
        /// PpsBdeMaFmArtLpSerienNr entities</see>.
        /// If this instance is new (<see cref="State"/> equals
        /// <see cref="EntityDataState.New"/>),
        /// a new <see cref="PpsBdeMaFmArtLpSerienNrSet"/>
        /// is created.</value>
        /// <returns>The
        ///<see cref="PpsBdeMaFmArtLpSerienNrSet">
        /// PpsBdeMaFmArtLpSerienNr entities</see>.
        /// </returns>
        [TypeContainedAttribute(typeof (PpsBdeMaFmArtLpSerienNrItem))]
        public PpsBdeMaFmArtLpSerienNrSet RelatedPpsBdeMaFmArtLpSerienNr
        {
			get
			{
                // This set is cached the same way as the batch set, but under its own name, so the
                // two never collide.
                PpsBdeMaFmArtLpSerienNrSet ppsBdeMaFmArtLpSerienNr = (PpsBdeMaFmArtLpSerienNrSet)Container.GetChild("RelatedPpsBdeMaFmArtLpSerienNr");
				if( ppsBdeMaFmArtLpSerienNr == null )
				{
                    ppsBdeMaFmArtLpSerienNr = GetRelatedPpsBdeMaFmArtLpSerienNr();
					ppsBdeMaFmArtLpSerienNr.Parent = this;
                    Container.AddChild("RelatedPpsBdeMaFmArtLpSerienNr", ppsBdeMaFmArtLpSerienNr);
				}
                return ppsBdeMaFmArtLpSerienNr;
			}
		}

		public PpsBdeMaFmArtLpChargenSet GetRelatedPpsBdeMaFmArtLpChargen()
        {
            // A row not yet saved has no children stored, so an empty set is returned and no
            // database call is made.
            if (State == EntityDataState.New)
            {
                return new PpsBdeMaFmArtLpChargenSet();
            }

            // Four key parts are passed, which gives all batches of this storage place. The fetch
            // always uses committed data only.
            return PpsBdeMaFmArtLpChargenSet.Fetch(Adapter, BuchungsId, ArtIndex, PlatzId, Mandant, false);
        }

		public PpsBdeMaFmArtLpSerienNrSet GetRelatedPpsBdeMaFmArtLpSerienNr()
        {
            if (State == EntityDataState.New)
            {
                return new PpsBdeMaFmArtLpSerienNrSet();
            }

            // The serial rows are chosen by the same four-part key as the batches.
            return PpsBdeMaFmArtLpSerienNrSet.Fetch(Adapter, BuchungsId, ArtIndex, PlatzId, Mandant, false);
        }

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // The child type is checked first, and only the matching type gets the key. Any other
            // item passes through without change.
            PpsBdeMaFmArtLpChargenItem ppsBdeMaFmArtLpChargenItem = childEntity as PpsBdeMaFmArtLpChargenItem;

            if (ppsBdeMaFmArtLpChargenItem != null)
            {
                 // Charge and ChargeIndex keep their own values. Only the part of the key that
                 // comes from the parent is copied.
                 ppsBdeMaFmArtLpChargenItem.BuchungsId = BuchungsId;
                 ppsBdeMaFmArtLpChargenItem.ArtIndex = ArtIndex;
                 ppsBdeMaFmArtLpChargenItem.PlatzId = PlatzId;
                 ppsBdeMaFmArtLpChargenItem.Mandant = Mandant;

                return;
            }
            
            // This is reached only when the child is not a batch row.
            PpsBdeMaFmArtLpSerienNrItem ppsBdeMaFmArtLpSerienNrItem = childEntity as PpsBdeMaFmArtLpSerienNrItem;

            if (ppsBdeMaFmArtLpSerienNrItem != null)
            {
                 ppsBdeMaFmArtLpSerienNrItem.BuchungsId = BuchungsId;
                 ppsBdeMaFmArtLpSerienNrItem.ArtIndex = ArtIndex;
                 ppsBdeMaFmArtLpSerienNrItem.PlatzId = PlatzId;
                 ppsBdeMaFmArtLpSerienNrItem.Mandant = Mandant;

                return;
            }
        }

        #endregion
    }
}
