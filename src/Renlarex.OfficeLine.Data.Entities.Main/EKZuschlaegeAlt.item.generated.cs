namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Resources;
    using Renlarex.OfficeLine.Data;
    using System;
    using System.Data;
    using System.ComponentModel;
    using System.Drawing.Design;


	/// <summary>
    /// Auto-generated base class for ArchivEKZuschlaegeItem types of items.
	/// </summary>
    [Serializable]
	public class ArchivEKZuschlaegeItem : EntityItem
	{
	    /// <summary>
	    /// Constant storing the name of the AenderungsNr field.
	    /// </summary>
        public const string AenderungsNrFieldID = "AenderungsNr";

	    /// <summary>
	    /// Constant storing the name of the BelID field.
	    /// </summary>
        public const string BelIDFieldID = "BelID";

	    /// <summary>
	    /// Constant storing the name of the ZuschlagID field.
	    /// </summary>
        public const string ZuschlagIDFieldID = "ZuschlagID";

	    /// <summary>
	    /// Constant storing the name of the VorPosID field.
	    /// </summary>
        public const string VorPosIDFieldID = "VorPosID";

	    /// <summary>
	    /// Constant storing the name of the Mandant field.
	    /// </summary>
        public const string MandantFieldID = "Mandant";

	    /// <summary>
	    /// Constant storing the name of the Zuschlag field.
	    /// </summary>
        public const string ZuschlagFieldID = "Zuschlag";

	    /// <summary>
	    /// Constant storing the name of the ZuschlagIntern field.
	    /// </summary>
        public const string ZuschlagInternFieldID = "ZuschlagIntern";

	    /// <summary>
	    /// Constant storing the name of the AbWert field.
	    /// </summary>
        public const string AbWertFieldID = "AbWert";

	    /// <summary>
	    /// Constant storing the name of the Sortierung field.
	    /// </summary>
        public const string SortierungFieldID = "Sortierung";

	    /// <summary>
	    /// Constant storing the name of the Erloescode field.
	    /// </summary>
        public const string ErloescodeFieldID = "Erloescode";

	    /// <summary>
	    /// Constant storing the name of the Sachkonto field.
	    /// </summary>
        public const string SachkontoFieldID = "Sachkonto";

	    /// <summary>
	    /// Constant storing the name of the Steuerklasse field.
	    /// </summary>
        public const string SteuerklasseFieldID = "Steuerklasse";

	    /// <summary>
	    /// Constant storing the name of the Steuerperiode field.
	    /// </summary>
        public const string SteuerperiodeFieldID = "Steuerperiode";

	    /// <summary>
	    /// Constant storing the name of the Steuercode field.
	    /// </summary>
        public const string SteuercodeFieldID = "Steuercode";

	    /// <summary>
	    /// Constant storing the name of the Steuerbetrag field.
	    /// </summary>
        public const string SteuerbetragFieldID = "Steuerbetrag";

	    /// <summary>
	    /// Constant storing the name of the IstErledigt field.
	    /// </summary>
        public const string IstErledigtFieldID = "IstErledigt";

	    /// <summary>
	    /// Constant storing the name of the SCKennzeichen field.
	    /// </summary>
        public const string SCKennzeichenFieldID = "SCKennzeichen";

	    /// <summary>
	    /// Constant storing the name of the ReverseCharge field.
	    /// </summary>
        public const string ReverseChargeFieldID = "ReverseCharge";

	    /// <summary>
	    /// Constant storing the name of the Besteuerungsart field.
	    /// </summary>
        public const string BesteuerungsartFieldID = "Besteuerungsart";

	    /// <summary>
	    /// Constant storing the name of the IstSkontierfaehig field.
	    /// </summary>
        public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";

	    /// <summary>
	    /// Constant storing the name of the Timestamp field.
	    /// </summary>
        public const string TimestampFieldID = "Timestamp";

	
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivEKZuschlaegeItem() : base()
		{
		}

		/// <summary>
		/// Primary key constructor.
		/// </summary>
		public ArchivEKZuschlaegeItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) : this()
		{
		    // The five key fields identify one archived surcharge row; Delete and Fetch rely on
		    // all five being set.
		    this.AenderungsNr = aenderungsNr;
		    this.BelID = belID;
		    this.ZuschlagID = zuschlagID;
		    this.VorPosID = vorPosID;
		    this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor.
		/// </summary>
		/// <param name="source">The original item to clone.</param>
		public ArchivEKZuschlaegeItem(ArchivEKZuschlaegeItem source) : this()
		{
			// Copies field values from source through the base class after default construction.
			this.Clone(source);
		}

		/// <summary>
		/// Gets or sets the AenderungsNr field.
		/// </summary>
		/// <returns>The AenderungsNr field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int AenderungsNr
		{
			get
			{
				return this.GetInt32(AenderungsNrFieldID);
			}

			set
			{
                // Writes through the base indexer so the change is tracked by the entity item.
                this[AenderungsNrFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the BelID field.
		/// </summary>
		/// <returns>The BelID field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int BelID
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}

			set
			{
                this[BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the ZuschlagID field.
		/// </summary>
		/// <returns>The ZuschlagID field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int ZuschlagID
		{
			get
			{
				return this.GetInt32(ZuschlagIDFieldID);
			}

			set
			{
                this[ZuschlagIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the VorPosID field.
		/// </summary>
		/// <returns>The VorPosID field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int VorPosID
		{
			get
			{
				return this.GetInt32(VorPosIDFieldID);
			}

			set
			{
                this[VorPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Mandant field.
		/// </summary>
		/// <returns>The Mandant field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}

			set
			{
                // Mandant is a 16-bit value, so callers must pass a short.
                this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Zuschlag field.
		/// </summary>
		/// <returns>The Zuschlag field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? Zuschlag
		{
			get
			{
				// Null means no surcharge value was stored, which is not the same as zero.
				return this.GetNullableDecimal(ZuschlagFieldID);
			}

			set
			{
                this[ZuschlagFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Zuschlag field.
		/// </summary>
		/// <returns>The Zuschlag field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal ZuschlagValue
		{
			get
			{
				// Non-nullable view of Zuschlag, hidden from designers and data binding.
				return this.GetDecimal(ZuschlagFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ZuschlagIntern field.
		/// </summary>
		/// <returns>The ZuschlagIntern field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? ZuschlagIntern
		{
			get
			{
				return this.GetNullableDecimal(ZuschlagInternFieldID);
			}

			set
			{
                this[ZuschlagInternFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the ZuschlagIntern field.
		/// </summary>
		/// <returns>The ZuschlagIntern field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal ZuschlagInternValue
		{
			get
			{
				return this.GetDecimal(ZuschlagInternFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the AbWert field.
		/// </summary>
		/// <returns>The AbWert field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? AbWert
		{
			get
			{
				// Null means no threshold value was stored; AbWertValue gives the non-nullable
				// view.
				return this.GetNullableDecimal(AbWertFieldID);
			}

			set
			{
                this[AbWertFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the AbWert field.
		/// </summary>
		/// <returns>The AbWert field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal AbWertValue
		{
			get
			{
				return this.GetDecimal(AbWertFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Sortierung field.
		/// </summary>
		/// <returns>The Sortierung field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Sortierung
		{
			get
			{
				// Null means no sort position; SortierungValue gives the non-nullable view.
				return this.GetNullableInt16(SortierungFieldID);
			}

			set
			{
                this[SortierungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Sortierung field.
		/// </summary>
		/// <returns>The Sortierung field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short SortierungValue
		{
			get
			{
				return this.GetInt16(SortierungFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Erloescode field.
		/// </summary>
		/// <returns>The Erloescode field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Erloescode
		{
			get
			{
				return this.GetNullableInt16(ErloescodeFieldID);
			}

			set
			{
                this[ErloescodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Erloescode field.
		/// </summary>
		/// <returns>The Erloescode field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short ErloescodeValue
		{
			get
			{
				return this.GetInt16(ErloescodeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Sachkonto field.
		/// </summary>
		/// <returns>The Sachkonto field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Sachkonto
		{
			get
			{
				// Returns null for a database null; SachkontoValue gives the non-nullable string.
				return this.GetNullableString(SachkontoFieldID);
			}

			set
			{
                this[SachkontoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Sachkonto field.
		/// </summary>
		/// <returns>The Sachkonto field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string SachkontoValue
		{
			get
			{
				return this.GetString(SachkontoFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Steuerklasse field.
		/// </summary>
		/// <returns>The Steuerklasse field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Steuerklasse
		{
			get
			{
				return this.GetNullableInt16(SteuerklasseFieldID);
			}

			set
			{
                this[SteuerklasseFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Steuerklasse field.
		/// </summary>
		/// <returns>The Steuerklasse field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short SteuerklasseValue
		{
			get
			{
				return this.GetInt16(SteuerklasseFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Steuerperiode field.
		/// </summary>
		/// <returns>The Steuerperiode field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int? Steuerperiode
		{
			get
			{
				// Stored as 32-bit, unlike the 16-bit tax fields beside it.
				return this.GetNullableInt32(SteuerperiodeFieldID);
			}

			set
			{
                this[SteuerperiodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Steuerperiode field.
		/// </summary>
		/// <returns>The Steuerperiode field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public int SteuerperiodeValue
		{
			get
			{
				return this.GetInt32(SteuerperiodeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Steuercode field.
		/// </summary>
		/// <returns>The Steuercode field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Steuercode
		{
			get
			{
				return this.GetNullableInt16(SteuercodeFieldID);
			}

			set
			{
                this[SteuercodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Steuercode field.
		/// </summary>
		/// <returns>The Steuercode field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short SteuercodeValue
		{
			get
			{
				return this.GetInt16(SteuercodeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Steuerbetrag field.
		/// </summary>
		/// <returns>The Steuerbetrag field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? Steuerbetrag
		{
			get
			{
				// Null means no tax amount was stored, which differs from a zero amount.
				return this.GetNullableDecimal(SteuerbetragFieldID);
			}

			set
			{
                this[SteuerbetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Steuerbetrag field.
		/// </summary>
		/// <returns>The Steuerbetrag field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal SteuerbetragValue
		{
			get
			{
				return this.GetDecimal(SteuerbetragFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the IstErledigt field.
		/// </summary>
		/// <returns>The IstErledigt field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public bool IstErledigt
		{
			get
			{
				// Any nonzero 16-bit value reads as true; only 0 reads as false.
				return Convert.ToBoolean(this.GetInt16(IstErledigtFieldID));
			}

			set
			{
				// True is written as -1 and false as 0, the same encoding as the other flag
				// fields.
				if (value) { 
                    this[IstErledigtFieldID] = (short)-1;

				} else { 
                    this[IstErledigtFieldID] = (short)0;
			    }
            }
        }

		/// <summary>
		/// Gets or sets the SCKennzeichen field.
		/// </summary>
		/// <returns>The SCKennzeichen field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? SCKennzeichen
		{
			get
			{
				return this.GetNullableInt16(SCKennzeichenFieldID);
			}

			set
			{
                this[SCKennzeichenFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the SCKennzeichen field.
		/// </summary>
		/// <returns>The SCKennzeichen field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short SCKennzeichenValue
		{
			get
			{
				return this.GetInt16(SCKennzeichenFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ReverseCharge field.
		/// </summary>
		/// <returns>The ReverseCharge field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public bool ReverseCharge
		{
			get
			{
				// Stored as a 16-bit flag; nonzero reads as true.
				return Convert.ToBoolean(this.GetInt16(ReverseChargeFieldID));
			}

			set
			{
				// True is written as -1 and false as 0.
				if (value) { 
                    this[ReverseChargeFieldID] = (short)-1;

				} else { 
                    this[ReverseChargeFieldID] = (short)0;
			    }
            }
        }

		/// <summary>
		/// Gets or sets the Besteuerungsart field.
		/// </summary>
		/// <returns>The Besteuerungsart field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? Besteuerungsart
		{
			get
			{
				return this.GetNullableInt16(BesteuerungsartFieldID);
			}

			set
			{
                this[BesteuerungsartFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Besteuerungsart field.
		/// </summary>
		/// <returns>The Besteuerungsart field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short BesteuerungsartValue
		{
			get
			{
				return this.GetInt16(BesteuerungsartFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the IstSkontierfaehig field.
		/// </summary>
		/// <returns>The IstSkontierfaehig field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public bool IstSkontierfaehig
		{
			get
			{
				// Stored as a 16-bit flag; nonzero reads as true.
				return Convert.ToBoolean(this.GetInt16(IstSkontierfaehigFieldID));
			}

			set
			{
				// True is written as -1 and false as 0.
				if (value) { 
                    this[IstSkontierfaehigFieldID] = (short)-1;

				} else { 
                    this[IstSkontierfaehigFieldID] = (short)0;
			    }
            }
        }


		/// <summary>
		/// Gets or sets the Timestamp field.
		/// </summary>
		/// <returns>The Timestamp field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		[Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes, hidden from data binding; kept with the item so the adapter
				// can compare it on write.
				return this.GetBytes(TimestampFieldID);
			}

			set
			{
                this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Provides the type of the entity item class.
		/// </summary>
        /// <returns>The ArchivEKZuschlaegeItem type reference.</returns>
		public override Type EntityType
		{
			// Tells the generic adapter which entity type to map this item to.
			get { return typeof(ArchivEKZuschlaegeItem); }
		}
        
        /// <summary>
        /// Creates a new instance of the <see cref="ArchivEKZuschlaegeItem" /> class and assigns the specified entity adapter to it.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="zuschlagID">The ZuschlagID field value.</param>
		/// <param name="vorPosID">The VorPosID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>A newly created ArchivEKZuschlaegeItem instance.</returns>
        public static ArchivEKZuschlaegeItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant)
        {
            // The item gets the adapter but is not saved here; the caller must persist it.
            return new ArchivEKZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, mandant) {Adapter = adapter};
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
		/// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="zuschlagID">The ZuschlagID field value.</param>
		/// <param name="vorPosID">The VorPosID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>The ArchivEKZuschlaegeItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivEKZuschlaegeItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int belID
										, int zuschlagID
										, int vorPosID
										, short mandant)
        {
            // Defaults to reading with snapshot isolation, i.e. uncommittedSnapshot false.
            return ArchivEKZuschlaegeItem.Fetch(adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant, false);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="zuschlagID">The ZuschlagID field value.</param>
		/// <param name="vorPosID">The VorPosID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the snapshot isolation level should be avoided when executing the query. When set to true, the committed data will not be taken into account and unpredictable results may occur.</param>
        /// <returns>The ArchivEKZuschlaegeItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivEKZuschlaegeItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int belID
										, int zuschlagID
										, int vorPosID
										, short mandant
										, bool uncommittedSnapshot)
        {
	        QueryParameterList parameters = new QueryParameterList();
	        // Set before the clauses so the whole query runs under the chosen isolation mode.
	        parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One equality clause per key field; all five together select at most one row.
			parameters.AddClauseParameter(ArchivEKZuschlaegeItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivEKZuschlaegeItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivEKZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(ArchivEKZuschlaegeItem.VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(ArchivEKZuschlaegeItem.MandantFieldID, mandant);
	        return ArchivEKZuschlaegeItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
        /// <param name="parameters">Additional parameters to apply to the SQL query.</param>
        /// <returns>The ArchivEKZuschlaegeItem instance corresponding to the query result or <c>null</c> if no item is found.</returns>
        public static ArchivEKZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
	        // Returns null when no row matches.
	        return adapter.Fetch<ArchivEKZuschlaegeItem>(parameters);
	    }

	    /// <summary>
	    /// Initiates an item deletion of a specific item.
	    /// </summary>
	    /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="zuschlagID">The ZuschlagID field value.</param>
		/// <param name="vorPosID">The VorPosID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>True if the deletion was successful, otherwise false.</returns>
        public static bool Delete(IEntityAdapter adapter
								, int aenderungsNr
								, int belID
								, int zuschlagID
								, int vorPosID
								, short mandant)
        {
	        // A key-only item is enough for deletion; no fetch happens first.
	        ArchivEKZuschlaegeItem item = new ArchivEKZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, mandant);
	        // Reports failure as false instead of throwing.
	        return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// When overridden in a derived class, notifies the container object (parent) of a related item change.
        /// </summary>
		/// <param name="childEntity">The related child entity.</param>
		protected override void UpdateConstrainedData (IEntityItem childEntity)
		{
		}
	}
}
