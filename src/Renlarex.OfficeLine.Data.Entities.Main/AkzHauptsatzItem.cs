namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Text;

	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
	using Renlarex.OfficeLine.Data;


	#region AkzHauptsatzItem CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.AkzHauptsatz' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AkzHauptsatzItem : EntityItem
	{

		#region Public Constants

		/// <summary>
		/// Name of property and persistence database column 'KtoKo'
		/// </summary>
		public const string KtoKoFieldID = "KtoKo";

		/// <summary>
		/// Name of property and persistence database column 'Akz'
		/// </summary>
		public const string AkzFieldID = "Akz";

		/// <summary>
		/// Name of property and persistence database column 'WKz'
		/// </summary>
		public const string WKzFieldID = "WKz";

		/// <summary>
		/// Name of property and persistence database column 'Mandant'
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Name of property and persistence database column 'SBetrag'
		/// </summary>
		public const string SBetragFieldID = "SBetrag";

		/// <summary>
		/// Name of property and persistence database column 'IstAusgebucht'
		/// </summary>
		public const string IstAusgebuchtFieldID = "IstAusgebucht";

		/// <summary>
		/// Name of property and persistence database column 'Memo'
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// Name of property and persistence database column 'Timestamp'
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Contructors

		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> class.
		/// </summary>
		public AkzHauptsatzItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> class.
		/// </summary>
		/// <param name="ktoKo">optional value for the data column KtoKo</param>
		/// <param name="akz">optional value for the data column Akz</param>
		/// <param name="wKz">optional value for the data column WKz</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public AkzHauptsatzItem(string ktoKo, string akz, string wKz, short mandant)
		{
			// Sets the four key columns. KtoKo, Akz, WKz and Mandant together identify one row.
			this.KtoKo = ktoKo;
			this.Akz = akz;
			this.WKz = wKz;
			this.Mandant = mandant;
		}


		/// <summary>
		/// Copy constructor.
		/// </summary>
		public AkzHauptsatzItem(AkzHauptsatzItem source)
		{
			// Copies the column values of source through the base class.
			base.Clone(source);
		}

		#endregion


		#region Public Properties

		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.KTOKO'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.KTOKO'
		/// </summary>
		public string KtoKo
		{
			get { return this.GetString(KtoKoFieldID); }
			set { base[KtoKoFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.AKZ'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.AKZ'
		/// </summary>
		public string Akz
		{
			get { return this.GetString(AkzFieldID); }
			set { base[AkzFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.WKZ'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.WKZ'
		/// </summary>
		public string WKz
		{
			get { return this.GetString(WKzFieldID); }
			set { base[WKzFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.MANDANT'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.MANDANT'
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.SBETRAG'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.SBETRAG'
		/// </summary>
		public decimal? SBetrag
		{
			get { return this.GetNullableDecimal(SBetragFieldID); }
			set { base[SBetragFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AKZHAUPTSATZ.SBETRAG'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.SBETRAG'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SBetragValue
		{
			// Non-nullable view of SBetrag, hidden from data binding. Use SBetrag when an empty
			// amount must be told apart.
			get { return this.GetDecimal(SBetragFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.ISTAUSGEBUCHT'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.ISTAUSGEBUCHT'
		/// </summary>
		public bool IstAusgebucht
		{
			// Any nonzero stored value reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstAusgebuchtFieldID)); }
			// True is stored as the Int16 value -1 and false as 0, the same encoding as
			// Adressenverweise.Eigentuemer.
			set { if(value) base[IstAusgebuchtFieldID] = (Int16)(-1); else base[IstAusgebuchtFieldID] = (Int16)(0); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AKZHAUPTSATZ.MEMO'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.MEMO'
		/// </summary>
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { base[MemoFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AKZHAUPTSATZ.MEMO'.
		/// This property corresponds to the database column 'AKZHAUPTSATZ.MEMO'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AkzHauptsatz.Timestamp'.
		/// This property corresponds to the database column 'AkzHauptsatz.Timestamp'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		#endregion


		#region Public Static Properties and Fields

		/// <summary>
		/// Provides the type of the entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(AkzHauptsatzItem); }
		}

		#endregion


        #region Related Relations

        /// <summary>
        /// Provides the table AkzNebensatz related to records identified by
        /// KtoKo, Akz, WKz, Mandant columns.
        /// </summary>
        [TypeContainedAttribute(typeof(AkzNebensatzItem))]
        public AkzNebensatzSet RelatedAkzNebensatz
        {
            get
            {
                // The child set is cached in the container under this key. GetChild and AddChild
                // must use the same string.
                AkzNebensatzSet instance = (AkzNebensatzSet)base.Container.GetChild("RelatedAkzNebensatz");
                if (instance == null)
                {
                    // Loaded only on first access, then reused from the container.
                    instance = GetRelatedAkzNebensatz();
                    // Parent is set so UpdateConstrainedData can copy all four key columns into
                    // the detail rows.
                    instance.Parent = this;
                    base.Container.AddChild("RelatedAkzNebensatz", instance);
                }
                return instance;
            }
        }

        #endregion


	#region Public Static Comfort Methods

		/// <summary>
		/// Creates new entity item instance. The new item is not yet persisted.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="ktoKo">optional value for the data column KtoKo</param>
		/// <param name="akz">optional value for the data column Akz</param>
		/// <param name="wKz">optional value for the data column WKz</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static AkzHauptsatzItem Create(IEntityAdapter adapter, string ktoKo, string akz, string wKz, short mandant)
		{
			// The adapter is attached, but the item is not persisted here.
			return new AkzHauptsatzItem(ktoKo, akz, wKz, mandant) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="ktoKo">optional value for the data column KtoKo</param>
		/// <param name="akz">optional value for the data column Akz</param>
		/// <param name="wKz">optional value for the data column WKz</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static AkzHauptsatzItem Fetch(IEntityAdapter adapter, string ktoKo, string akz, string wKz, short mandant)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, ktoKo, akz, wKz, mandant, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="ktoKo">optional value for the data column KtoKo</param>
		/// <param name="akz">optional value for the data column Akz</param>
		/// <param name="wKz">optional value for the data column WKz</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AkzHauptsatzItem Fetch(IEntityAdapter adapter, string ktoKo, string akz, string wKz, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key columns form the clause. Leaving one out could match several rows.
			parameters.AddClauseParameter(KtoKoFieldID, ktoKo);
			parameters.AddClauseParameter(AkzFieldID, akz);
			parameters.AddClauseParameter(WKzFieldID, wKz);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AkzHauptsatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AkzHauptsatzItem>(parameters);
		}


		/// <summary>
		/// Deletes a matching <see cref="Renlarex.OfficeLine.Data.Entities.Main.AkzHauptsatzItem"/> from the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="ktoKo">optional value for the data column KtoKo</param>
		/// <param name="akz">optional value for the data column Akz</param>
		/// <param name="wKz">optional value for the data column WKz</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static bool Delete(IEntityAdapter adapter, string ktoKo, string akz, string wKz, short mandant)
		{
			// A transient item carrying the four key columns identifies the row to delete.
			AkzHauptsatzItem entity = new AkzHauptsatzItem(ktoKo, akz, wKz, mandant);
			// Returns false instead of throwing when TryDelete does not succeed.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion


        #region Data Retrieval

        /// <summary>
        /// Fetches the AkzNebensatz entities related to this item.
        /// </summary>
        public AkzNebensatzSet GetRelatedAkzNebensatz()
        {
            // A new item has no stored detail rows, so an empty set is returned without a query.
            if (State == EntityDataState.New)
            {
                return new AkzNebensatzSet();
            }
            else
            {
                // Details are selected by the full four-column key of this item.
                return AkzNebensatzSet.Fetch(Adapter, KtoKo, Akz, WKz, Mandant, false);
            }
        }

        #endregion


        #region Protected Methods

        /// <summary>
        /// Updates constrained data columns based on child entity data.
        /// </summary>
        /// <remarks>
        /// Typically updates the foreign key columns that refere the
        /// parent row to match the actual parent id.
        /// </remarks>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {

            // All four key columns are copied, so each detail row matches its parent on KtoKo,
            // Akz, WKz and Mandant. Copying only some of them would leave a detail row whose key
            // matches no parent.
            if (childEntity is AkzNebensatzItem)
            {
                ((AkzNebensatzItem)childEntity).KtoKo = KtoKo;
                ((AkzNebensatzItem)childEntity).Akz = Akz;
                ((AkzNebensatzItem)childEntity).WKz = WKz;
                ((AkzNebensatzItem)childEntity).Mandant = Mandant;
                return;
            }

        }

        #endregion


	}

	#endregion




}
