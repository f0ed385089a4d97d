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
    /// Auto-generated base class for ArchivEKZKDItem types of items.
	/// </summary>
    [Serializable]
	public class ArchivEKZKDItem : EntityItem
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
	    /// Constant storing the name of the ID field.
	    /// </summary>
        public const string IDFieldID = "ID";

	    /// <summary>
	    /// Constant storing the name of the Mandant field.
	    /// </summary>
        public const string MandantFieldID = "Mandant";

	    /// <summary>
	    /// Constant storing the name of the Zahlungskond field.
	    /// </summary>
        public const string ZahlungskondFieldID = "Zahlungskond";

	    /// <summary>
	    /// Constant storing the name of the Inkassoart field.
	    /// </summary>
        public const string InkassoartFieldID = "Inkassoart";

	    /// <summary>
	    /// Constant storing the name of the Nettobedingung field.
	    /// </summary>
        public const string NettobedingungFieldID = "Nettobedingung";

	    /// <summary>
	    /// Constant storing the name of the Skontobedingung1 field.
	    /// </summary>
        public const string Skontobedingung1FieldID = "Skontobedingung1";

	    /// <summary>
	    /// Constant storing the name of the Skontobedingung2 field.
	    /// </summary>
        public const string Skontobedingung2FieldID = "Skontobedingung2";

	    /// <summary>
	    /// Constant storing the name of the Skontoprozent1 field.
	    /// </summary>
        public const string Skontoprozent1FieldID = "Skontoprozent1";

	    /// <summary>
	    /// Constant storing the name of the Skontoprozent2 field.
	    /// </summary>
        public const string Skontoprozent2FieldID = "Skontoprozent2";

	    /// <summary>
	    /// Constant storing the name of the IstStandard field.
	    /// </summary>
        public const string IstStandardFieldID = "IstStandard";

	    /// <summary>
	    /// Constant storing the name of the Betrag field.
	    /// </summary>
        public const string BetragFieldID = "Betrag";

	    /// <summary>
	    /// Constant storing the name of the Faelligkeit field.
	    /// </summary>
        public const string FaelligkeitFieldID = "Faelligkeit";

	    /// <summary>
	    /// Constant storing the name of the KKGesellschaft field.
	    /// </summary>
        public const string KKGesellschaftFieldID = "KKGesellschaft";

	    /// <summary>
	    /// Constant storing the name of the KKNummer field.
	    /// </summary>
        public const string KKNummerFieldID = "KKNummer";

	    /// <summary>
	    /// Constant storing the name of the KKGenehmigung field.
	    /// </summary>
        public const string KKGenehmigungFieldID = "KKGenehmigung";

	    /// <summary>
	    /// Constant storing the name of the KKInhaber field.
	    /// </summary>
        public const string KKInhaberFieldID = "KKInhaber";

	    /// <summary>
	    /// Constant storing the name of the KKGueltigkeit field.
	    /// </summary>
        public const string KKGueltigkeitFieldID = "KKGueltigkeit";

	    /// <summary>
	    /// Constant storing the name of the AZV field.
	    /// </summary>
        public const string AZVFieldID = "AZV";

	    /// <summary>
	    /// Constant storing the name of the BetragNichtSkontierfaehig field.
	    /// </summary>
        public const string BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";

	    /// <summary>
	    /// Constant storing the name of the Timestamp field.
	    /// </summary>
        public const string TimestampFieldID = "Timestamp";

	
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivEKZKDItem() : base()
		{
		}

		/// <summary>
		/// Primary key constructor.
		/// </summary>
		public ArchivEKZKDItem(int aenderungsNr, int belID, int iD, short mandant) : this()
		{
		    // The four key fields identify one archived row; Delete and Fetch rely on all four
		    // being set.
		    this.AenderungsNr = aenderungsNr;
		    this.BelID = belID;
		    this.ID = iD;
		    this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor.
		/// </summary>
		/// <param name="source">The original item to clone.</param>
		public ArchivEKZKDItem(ArchivEKZKDItem source) : this()
		{
			// Copies field values from source through the base class; the new item starts from the
			// default constructor first.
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
				// Non-nullable getter; a missing or DBNull value surfaces through the base
				// accessor rather than as a default.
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
		/// Gets or sets the ID field.
		/// </summary>
		/// <returns>The ID field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public int ID
		{
			get
			{
				return this.GetInt32(IDFieldID);
			}

			set
			{
                this[IDFieldID] = value;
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
                // Mandant is stored as a 16-bit value, so callers must pass a short, not an int.
                this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Zahlungskond field.
		/// </summary>
		/// <returns>The Zahlungskond field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Zahlungskond
		{
			get
			{
				// Nullable accessor: returns null for a database null, unlike ZahlungskondValue.
				return this.GetNullableString(ZahlungskondFieldID);
			}

			set
			{
                this[ZahlungskondFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Zahlungskond field.
		/// </summary>
		/// <returns>The Zahlungskond field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ZahlungskondValue
		{
			get
			{
				// Non-nullable view of the same column, hidden from designers and data binding;
				// use Zahlungskond where null must be told apart.
				return this.GetString(ZahlungskondFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Inkassoart field.
		/// </summary>
		/// <returns>The Inkassoart field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Inkassoart
		{
			get
			{
				return this.GetNullableString(InkassoartFieldID);
			}

			set
			{
                this[InkassoartFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Inkassoart field.
		/// </summary>
		/// <returns>The Inkassoart field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string InkassoartValue
		{
			get
			{
				return this.GetString(InkassoartFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Nettobedingung field.
		/// </summary>
		/// <returns>The Nettobedingung field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Nettobedingung
		{
			get
			{
				return this.GetNullableString(NettobedingungFieldID);
			}

			set
			{
                this[NettobedingungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Nettobedingung field.
		/// </summary>
		/// <returns>The Nettobedingung field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string NettobedingungValue
		{
			get
			{
				return this.GetString(NettobedingungFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Skontobedingung1 field.
		/// </summary>
		/// <returns>The Skontobedingung1 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Skontobedingung1
		{
			get
			{
				return this.GetNullableString(Skontobedingung1FieldID);
			}

			set
			{
                this[Skontobedingung1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Skontobedingung1 field.
		/// </summary>
		/// <returns>The Skontobedingung1 field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string Skontobedingung1Value
		{
			get
			{
				return this.GetString(Skontobedingung1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Skontobedingung2 field.
		/// </summary>
		/// <returns>The Skontobedingung2 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string Skontobedingung2
		{
			get
			{
				return this.GetNullableString(Skontobedingung2FieldID);
			}

			set
			{
                this[Skontobedingung2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Skontobedingung2 field.
		/// </summary>
		/// <returns>The Skontobedingung2 field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string Skontobedingung2Value
		{
			get
			{
				return this.GetString(Skontobedingung2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Skontoprozent1 field.
		/// </summary>
		/// <returns>The Skontoprozent1 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? Skontoprozent1
		{
			get
			{
				// Null here means no value was stored, which is not the same as a zero percent.
				return this.GetNullableDecimal(Skontoprozent1FieldID);
			}

			set
			{
                this[Skontoprozent1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Skontoprozent1 field.
		/// </summary>
		/// <returns>The Skontoprozent1 field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Skontoprozent1Value
		{
			get
			{
				// Non-nullable view; reading it on a null column goes through GetDecimal and does
				// not report null.
				return this.GetDecimal(Skontoprozent1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Skontoprozent2 field.
		/// </summary>
		/// <returns>The Skontoprozent2 field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? Skontoprozent2
		{
			get
			{
				return this.GetNullableDecimal(Skontoprozent2FieldID);
			}

			set
			{
                this[Skontoprozent2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Skontoprozent2 field.
		/// </summary>
		/// <returns>The Skontoprozent2 field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Skontoprozent2Value
		{
			get
			{
				return this.GetDecimal(Skontoprozent2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the IstStandard field.
		/// </summary>
		/// <returns>The IstStandard field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public bool IstStandard
		{
			get
			{
				// The column is a 16-bit flag; any nonzero value, including -1, reads as true and
				// only 0 reads as false.
				return Convert.ToBoolean(this.GetInt16(IstStandardFieldID));
			}

			set
			{
				// True is stored as -1 and false as 0, so stored values stay within the two the
				// setter writes; other code comparing against 1 would not match.
				if (value) { 
                    this[IstStandardFieldID] = (short)-1;

				} else { 
                    this[IstStandardFieldID] = (short)0;
			    }
            }
        }

		/// <summary>
		/// Gets or sets the Betrag field.
		/// </summary>
		/// <returns>The Betrag field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? Betrag
		{
			get
			{
				// Null means no amount was stored; BetragValue gives the non-nullable view.
				return this.GetNullableDecimal(BetragFieldID);
			}

			set
			{
                this[BetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Betrag field.
		/// </summary>
		/// <returns>The Betrag field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BetragValue
		{
			get
			{
				return this.GetDecimal(BetragFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Faelligkeit field.
		/// </summary>
		/// <returns>The Faelligkeit field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public DateTime? Faelligkeit
		{
			get
			{
				// Null means no due date was stored; FaelligkeitValue gives the non-nullable view.
				return this.GetNullableDateTime(FaelligkeitFieldID);
			}

			set
			{
                this[FaelligkeitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Faelligkeit field.
		/// </summary>
		/// <returns>The Faelligkeit field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime FaelligkeitValue
		{
			get
			{
				return this.GetDateTime(FaelligkeitFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KKGesellschaft field.
		/// </summary>
		/// <returns>The KKGesellschaft field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string KKGesellschaft
		{
			get
			{
				return this.GetNullableString(KKGesellschaftFieldID);
			}

			set
			{
                this[KKGesellschaftFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KKGesellschaft field.
		/// </summary>
		/// <returns>The KKGesellschaft field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KKGesellschaftValue
		{
			get
			{
				return this.GetString(KKGesellschaftFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KKNummer field.
		/// </summary>
		/// <returns>The KKNummer field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string KKNummer
		{
			get
			{
				return this.GetNullableString(KKNummerFieldID);
			}

			set
			{
                this[KKNummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KKNummer field.
		/// </summary>
		/// <returns>The KKNummer field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KKNummerValue
		{
			get
			{
				return this.GetString(KKNummerFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KKGenehmigung field.
		/// </summary>
		/// <returns>The KKGenehmigung field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string KKGenehmigung
		{
			get
			{
				return this.GetNullableString(KKGenehmigungFieldID);
			}

			set
			{
                this[KKGenehmigungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KKGenehmigung field.
		/// </summary>
		/// <returns>The KKGenehmigung field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KKGenehmigungValue
		{
			get
			{
				return this.GetString(KKGenehmigungFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KKInhaber field.
		/// </summary>
		/// <returns>The KKInhaber field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string KKInhaber
		{
			get
			{
				return this.GetNullableString(KKInhaberFieldID);
			}

			set
			{
                this[KKInhaberFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KKInhaber field.
		/// </summary>
		/// <returns>The KKInhaber field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KKInhaberValue
		{
			get
			{
				return this.GetString(KKInhaberFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the KKGueltigkeit field.
		/// </summary>
		/// <returns>The KKGueltigkeit field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public short? KKGueltigkeit
		{
			get
			{
				// Stored as a 16-bit number, not as a date.
				return this.GetNullableInt16(KKGueltigkeitFieldID);
			}

			set
			{
                this[KKGueltigkeitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KKGueltigkeit field.
		/// </summary>
		/// <returns>The KKGueltigkeit field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public short KKGueltigkeitValue
		{
			get
			{
				return this.GetInt16(KKGueltigkeitFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the AZV field.
		/// </summary>
		/// <returns>The AZV field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public string AZV
		{
			get
			{
				return this.GetNullableString(AZVFieldID);
			}

			set
			{
                this[AZVFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the AZV field.
		/// </summary>
		/// <returns>The AZV field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string AZVValue
		{
			get
			{
				return this.GetString(AZVFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the BetragNichtSkontierfaehig field.
		/// </summary>
		/// <returns>The BetragNichtSkontierfaehig field value.</returns>
		/// <exception cref="DataException">Thrown when the field value is invalid.</exception>
		public decimal? BetragNichtSkontierfaehig
		{
			get
			{
				return this.GetNullableDecimal(BetragNichtSkontierfaehigFieldID);
			}

			set
			{
                this[BetragNichtSkontierfaehigFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the BetragNichtSkontierfaehig field.
		/// </summary>
		/// <returns>The BetragNichtSkontierfaehig field value.</returns>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BetragNichtSkontierfaehigValue
		{
			get
			{
				return this.GetDecimal(BetragNichtSkontierfaehigFieldID);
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
        /// <returns>The ArchivEKZKDItem type reference.</returns>
		public override Type EntityType
		{
			// Tells the generic adapter which entity type to map this item to.
			get { return typeof(ArchivEKZKDItem); }
		}
        
        /// <summary>
        /// Creates a new instance of the <see cref="ArchivEKZKDItem" /> class and assigns the specified entity adapter to it.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="iD">The ID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>A newly created ArchivEKZKDItem instance.</returns>
        public static ArchivEKZKDItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int iD, short mandant)
        {
            // The item gets the adapter but is not saved here; the caller must persist it.
            return new ArchivEKZKDItem(aenderungsNr, belID, iD, mandant) {Adapter = adapter};
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
		/// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="iD">The ID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>The ArchivEKZKDItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivEKZKDItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int belID
										, int iD
										, short mandant)
        {
            // Defaults to reading with snapshot isolation, i.e. uncommittedSnapshot false.
            return ArchivEKZKDItem.Fetch(adapter, aenderungsNr, belID, iD, mandant, false);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="iD">The ID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the snapshot isolation level should be avoided when executing the query. When set to true, the committed data will not be taken into account and unpredictable results may occur.</param>
        /// <returns>The ArchivEKZKDItem instance corresponding to the query result or null in case no matching item found.</returns>
        public static ArchivEKZKDItem Fetch(IEntityAdapter adapter
										, int aenderungsNr
										, int belID
										, int iD
										, short mandant
										, bool uncommittedSnapshot)
        {
	        QueryParameterList parameters = new QueryParameterList();
	        // Set before the clauses so the whole query runs under the chosen isolation mode.
	        parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One equality clause per key field; all four together select at most one row.
			parameters.AddClauseParameter(ArchivEKZKDItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivEKZKDItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivEKZKDItem.IDFieldID, iD);
			parameters.AddClauseParameter(ArchivEKZKDItem.MandantFieldID, mandant);
	        return ArchivEKZKDItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Queries the database to retrieve the item specified by its primary key.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
        /// <param name="parameters">Additional parameters to apply to the SQL query.</param>
        /// <returns>The ArchivEKZKDItem instance corresponding to the query result or <c>null</c> if no item is found.</returns>
        public static ArchivEKZKDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
	        // Returns null when no row matches, so callers must check the result.
	        return adapter.Fetch<ArchivEKZKDItem>(parameters);
	    }

	    /// <summary>
	    /// Initiates an item deletion of a specific item.
	    /// </summary>
	    /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="iD">The ID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>True if the deletion was successful, otherwise false.</returns>
        public static bool Delete(IEntityAdapter adapter
								, int aenderungsNr
								, int belID
								, int iD
								, short mandant)
        {
	        // A key-only item is enough for deletion; no fetch happens first, so nonkey fields
	        // stay unset.
	        ArchivEKZKDItem item = new ArchivEKZKDItem(aenderungsNr, belID, iD, mandant);
	        // Reports failure as false instead of throwing; a missing row and a failed delete are
	        // not told apart here.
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
