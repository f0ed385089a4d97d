using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a single item of the
    /// PpsBdeMaFmArt entity set.
    /// </summary>
    [System.Serializable()]
    public class PpsBdeMaFmArtItem : EntityItem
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
        /// The field ID of the <see cref="Mandant"/> property.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>
        /// The field ID of the <see cref="Artikelnummer"/> property.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        /// <summary>
        /// The field ID of the <see cref="AuspraegungId"/> property.
        /// </summary>
        public const string AuspraegungIdFieldID = "AuspraegungId";
        /// <summary>
        /// The field ID of the <see cref="Menge"/> property.
        /// </summary>
        public const string MengeFieldID = "Menge";
        /// <summary>
        /// The field ID of the <see cref="IstZugang"/> property.
        /// </summary>
        public const string IstZugangFieldID = "IstZugang";
        /// <summary>
        /// The field ID of the <see cref="Timestamp"/> property.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtItem"/> item.
        /// </summary>
        public PpsBdeMaFmArtItem() { }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtItem"/> item by
        /// setting the primary key.
        /// </summary>
        public PpsBdeMaFmArtItem(int buchungsId, short artIndex, short mandant)
        {
            // All three key fields are set together. ArtIndex tells apart several articles under
            // the same BuchungsId within one company.
            this.BuchungsId = buchungsId;
            this.ArtIndex = artIndex;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the
        /// <see cref="PpsBdeMaFmArtItem"/> item
        /// by defining its original <paramref name="source"/> item.
        /// </summary>
        public PpsBdeMaFmArtItem(PpsBdeMaFmArtItem source)
        {
            // The item is filled from the source through Clone, so the property setters are
            // bypassed.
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
        /// Gets or sets the Mandant.
        /// </summary>
        /// <value>The Mandant. May not be <see langword="null"/>.</value>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Artikelnummer.
        /// </summary>
        /// <value>The Artikelnummer. Maximum length: 100. May be <see langword="null"/>.</value>
        public string Artikelnummer
        {
            get { return GetNullableString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        /// <summary>
        /// Gets the Artikelnummer when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string ArtikelnummerValue
        {
            get { return GetString(ArtikelnummerFieldID); }
        }

        /// <summary>
        /// Gets or sets the AuspraegungId.
        /// </summary>
        /// <value>The AuspraegungId. May be <see langword="null"/>.</value>
        public int? AuspraegungId
        {
            get { return GetNullableInt32(AuspraegungIdFieldID); }
            set { this[AuspraegungIdFieldID] = value; }
        }

        /// <summary>
        /// Gets the AuspraegungId when it has a value
        /// and an <see cref="System.InvalidOperationException"/>
        /// otherwise.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int AuspraegungIdValue
        {
            get { return GetInt32(AuspraegungIdFieldID); }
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
        /// Gets or sets the IstZugang.
        /// </summary>
        /// <value>The IstZugang. May not be <see langword="null"/>.</value>
        public bool IstZugang
        {
            // Any nonzero stored value reads as true. The setter itself writes only -1 or 0.
            get { return System.Convert.ToBoolean(GetInt16(IstZugangFieldID)); }
            set
            {
                if (value)
                {
                    // True is stored as -1, the same way IstGebucht stores it on the clock
                    // booking.
                    this[IstZugangFieldID] = (short)-1;
                }
                else
                {
                    this[IstZugangFieldID] = (short)0;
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
            get { return typeof(PpsBdeMaFmArtItem); }
        }

        /// <summary>
        /// Creates a new item for the given <paramref name="adapter"/>.
        /// </summary>
        public static PpsBdeMaFmArtItem Create(IEntityAdapter adapter, int buchungsId, short artIndex, short mandant)
        {
            // The item is built in memory only. It is saved once the caller stores it through the
            // adapter.
            PpsBdeMaFmArtItem item = new PpsBdeMaFmArtItem(buchungsId, artIndex, mandant);
            item.Adapter = adapter;

            return item;
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        ///<returns>A <see cref="PpsBdeMaFmArtItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtItem Fetch(IEntityAdapter adapter, int buchungsId, short artIndex, short mandant)
        {
            return Fetch(adapter, buchungsId, artIndex, mandant, false);
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeMaFmArtItem"/>
        /// using the provided <paramref name="adapter"/> based on the given keys.
        /// </summary>
        /// <returns>A <see cref="PpsBdeMaFmArtItem"/>
        /// containing the data, otherwise <see langword="null"/>.</returns>
        public static PpsBdeMaFmArtItem Fetch(IEntityAdapter adapter,
                                                int buchungsId, short artIndex, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(BuchungsIdFieldID, buchungsId);
            // ArtIndex is part of the key, so leaving it out would match every article of the
            // booking.
            parameters.AddClauseParameter(ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return Fetch(adapter, parameters);
		}

        public static PpsBdeMaFmArtItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeMaFmArtItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int buchungsId, short artIndex, short mandant)
        {
			PpsBdeMaFmArtItem item = new PpsBdeMaFmArtItem (buchungsId, artIndex, mandant);
            // Only this article row is deleted through this call. Its storage place rows are not
            // removed here.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Gets the related <see cref="PpsBdeMaFmArtLpSet">
        /// PpsBdeMaFmArtLp entities</see>.
        /// </summary>
        /// <value>The
        /// <see cref="PpsBdeMaFmArtLpSet">
        /// PpsBdeMaFmArtLp entities</see>.
        /// If this instance is new (<see cref="State"/> equals
        /// <see cref="EntityDataState.New"/>),
        /// a new <see cref="PpsBdeMaFmArtLpSet"/>
        /// is created.</value>
        /// <returns>The
        ///<see cref="PpsBdeMaFmArtLpSet">
        /// PpsBdeMaFmArtLp entities</see>.
        /// </returns>
        [TypeContainedAttribute(typeof (PpsBdeMaFmArtLpItem))]
        public PpsBdeMaFmArtLpSet RelatedPpsBdeMaFmArtLp
        {
			get
			{
                // The child set is cached in the container under this name. Later reads return the
                // same instance, including any changes not yet saved.
                PpsBdeMaFmArtLpSet ppsBdeMaFmArtLp = (PpsBdeMaFmArtLpSet)Container.GetChild("RelatedPpsBdeMaFmArtLp");
				if( ppsBdeMaFmArtLp == null )
				{
                    ppsBdeMaFmArtLp = GetRelatedPpsBdeMaFmArtLp();
					// Parent is set so that UpdateConstrainedData runs for the items added to this
					// set.
					ppsBdeMaFmArtLp.Parent = this;
                    Container.AddChild("RelatedPpsBdeMaFmArtLp", ppsBdeMaFmArtLp);
				}
                return ppsBdeMaFmArtLp;
			}
		}

		public PpsBdeMaFmArtLpSet GetRelatedPpsBdeMaFmArtLp()
        {
            // A new item has no stored rows yet, so an empty set is returned and no query is run.
            if (State == EntityDataState.New)
            {
                return new PpsBdeMaFmArtLpSet();
            }

            // The fetch always uses committed data only. The cached set is not refreshed if the
            // key changes later.
            return PpsBdeMaFmArtLpSet.Fetch(Adapter, BuchungsId, ArtIndex, Mandant, false);
        }

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // The child items take the parent's key, so a changed parent key also moves the
            // children that are already attached.
            PpsBdeMaFmArtLpItem ppsBdeMaFmArtLpItem = childEntity as PpsBdeMaFmArtLpItem;

            if (ppsBdeMaFmArtLpItem != null)
            {
                 ppsBdeMaFmArtLpItem.BuchungsId = BuchungsId;
                 ppsBdeMaFmArtLpItem.ArtIndex = ArtIndex;
                 ppsBdeMaFmArtLpItem.Mandant = Mandant;

                // The return leaves room for more child types to be checked after this one.
                return;
            }
        }

        #endregion
    }
}
