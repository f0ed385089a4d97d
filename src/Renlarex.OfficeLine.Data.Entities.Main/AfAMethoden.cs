namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Text;

	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
	using Renlarex.OfficeLine.Data;


	#region AfAMethodenItem CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.AfAMethoden' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AfAMethodenItem : EntityItem
	{

        #region Public Constants

        /// <summary>
		/// Name of property and persistence database column 'Tabelle'
		/// </summary>
		public const string TabelleFieldID = "Tabelle";

		/// <summary>
		/// Name of property and persistence database column 'Sortierung'
		/// </summary>
		public const string SortierungFieldID = "Sortierung";

		/// <summary>
		/// Name of property and persistence database column 'Tabellenart'
		/// </summary>
		public const string TabellenartFieldID = "Tabellenart";

		/// <summary>
		/// Name of property and persistence database column 'Kurzbezeichnung'
		/// </summary>
		public const string KurzbezeichnungFieldID = "Kurzbezeichnung";

		/// <summary>
		/// Name of property and persistence database column 'Bezeichnung'
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// Name of property and persistence database column 'GueltigVon'
		/// </summary>
		public const string GueltigVonFieldID = "GueltigVon";

		/// <summary>
		/// Name of property and persistence database column 'GueltigBis'
		/// </summary>
		public const string GueltigBisFieldID = "GueltigBis";

		/// <summary>
		/// Name of property and persistence database column 'Gesamtdauer'
		/// </summary>
		public const string GesamtdauerFieldID = "Gesamtdauer";

		/// <summary>
		/// Name of property and persistence database column 'Gesamtprozentsatz'
		/// </summary>
		public const string GesamtprozentsatzFieldID = "Gesamtprozentsatz";

		/// <summary>
		/// Name of property and persistence database column 'MinProzentsatz'
		/// </summary>
		public const string MinProzentsatzFieldID = "MinProzentsatz";

		/// <summary>
		/// Name of property and persistence database column 'MaxProzentsatz'
		/// </summary>
		public const string MaxProzentsatzFieldID = "MaxProzentsatz";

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
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> class.
		/// </summary>
		public AfAMethodenItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> class.
		/// </summary>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public AfAMethodenItem(string tabelle)
		{
			// Sets only Tabelle, the single key column, which is all that Fetch and Delete need.
			this.Tabelle = tabelle;
		}


		/// <summary>
		/// Copy constructor.
		/// </summary>
		public AfAMethodenItem(AfAMethodenItem source)
		{
			// Copies the column values of source through the base class.
			base.Clone(source);
		}

		#endregion


		#region Public Properties

		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Tabelle'.
		/// This property corresponds to the database column 'AfAMethoden.Tabelle'
		/// </summary>
		public string Tabelle
		{
			get { return this.GetString(TabelleFieldID); }
			set { base[TabelleFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Sortierung'.
		/// This property corresponds to the database column 'AfAMethoden.Sortierung'
		/// </summary>
		public short Sortierung
		{
			get { return this.GetInt16(SortierungFieldID); }
			set { base[SortierungFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Tabellenart'.
		/// This property corresponds to the database column 'AfAMethoden.Tabellenart'
		/// </summary>
		public int? Tabellenart
		{
			get { return this.GetNullableInt32(TabellenartFieldID); }
			set { base[TabellenartFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.Tabellenart'.
		/// This property corresponds to the database column 'AfAMethoden.Tabellenart'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TabellenartValue
		{
			// Non-nullable view of Tabellenart, hidden from data binding. Tabellenart is the form
			// that keeps null distinguishable.
			get { return this.GetInt32(TabellenartFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Kurzbezeichnung'.
		/// This property corresponds to the database column 'AfAMethoden.Kurzbezeichnung'
		/// </summary>
		public string Kurzbezeichnung
		{
			get { return this.GetString(KurzbezeichnungFieldID); }
			set { base[KurzbezeichnungFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Bezeichnung'.
		/// This property corresponds to the database column 'AfAMethoden.Bezeichnung'
		/// </summary>
		public string Bezeichnung
		{
			get { return this.GetString(BezeichnungFieldID); }
			set { base[BezeichnungFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.GueltigVon'.
		/// This property corresponds to the database column 'AfAMethoden.GueltigVon'
		/// </summary>
		public DateTime? GueltigVon
		{
			get { return this.GetNullableDateTime(GueltigVonFieldID); }
			set { base[GueltigVonFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.GueltigVon'.
		/// This property corresponds to the database column 'AfAMethoden.GueltigVon'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime GueltigVonValue
		{
			// Non-nullable view of GueltigVon. Use GueltigVon when an unset date must be told
			// apart.
			get { return this.GetDateTime(GueltigVonFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.GueltigBis'.
		/// This property corresponds to the database column 'AfAMethoden.GueltigBis'
		/// </summary>
		public DateTime? GueltigBis
		{
			get { return this.GetNullableDateTime(GueltigBisFieldID); }
			set { base[GueltigBisFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.GueltigBis'.
		/// This property corresponds to the database column 'AfAMethoden.GueltigBis'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime GueltigBisValue
		{
			get { return this.GetDateTime(GueltigBisFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Gesamtdauer'.
		/// This property corresponds to the database column 'AfAMethoden.Gesamtdauer'
		/// </summary>
		public short? Gesamtdauer
		{
			get { return this.GetNullableInt16(GesamtdauerFieldID); }
			set { base[GesamtdauerFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.Gesamtdauer'.
		/// This property corresponds to the database column 'AfAMethoden.Gesamtdauer'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GesamtdauerValue
		{
			get { return this.GetInt16(GesamtdauerFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Gesamtprozentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.Gesamtprozentsatz'
		/// </summary>
		public decimal? Gesamtprozentsatz
		{
			get { return this.GetNullableDecimal(GesamtprozentsatzFieldID); }
			set { base[GesamtprozentsatzFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.Gesamtprozentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.Gesamtprozentsatz'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GesamtprozentsatzValue
		{
			get { return this.GetDecimal(GesamtprozentsatzFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.MinProzentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.MinProzentsatz'
		/// </summary>
		public decimal? MinProzentsatz
		{
			get { return this.GetNullableDecimal(MinProzentsatzFieldID); }
			set { base[MinProzentsatzFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.MinProzentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.MinProzentsatz'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MinProzentsatzValue
		{
			get { return this.GetDecimal(MinProzentsatzFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.MaxProzentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.MaxProzentsatz'
		/// </summary>
		public decimal? MaxProzentsatz
		{
			get { return this.GetNullableDecimal(MaxProzentsatzFieldID); }
			set { base[MaxProzentsatzFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.MaxProzentsatz'.
		/// This property corresponds to the database column 'AfAMethoden.MaxProzentsatz'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MaxProzentsatzValue
		{
			get { return this.GetDecimal(MaxProzentsatzFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Memo'.
		/// This property corresponds to the database column 'AfAMethoden.Memo'
		/// </summary>
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { base[MemoFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethoden.Memo'.
		/// This property corresponds to the database column 'AfAMethoden.Memo'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethoden.Timestamp'.
		/// This property corresponds to the database column 'AfAMethoden.Timestamp'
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
			get { return typeof(AfAMethodenItem); }
		}

		#endregion


        #region Related Relations

        /// <summary>
        /// Provides the table AfAMethodenSub related to records identified by
        /// Tabelle column.
        /// </summary>
        [TypeContainedAttribute(typeof(AfAMethodenSubItem))]
        public AfAMethodenSubSet RelatedAfAMethodenSub
        {
            get
            {
                // The child set is cached in the container under this exact key. GetChild and
                // AddChild must use the same string, or the set would be fetched again on every
                // access.
                AfAMethodenSubSet instance = (AfAMethodenSubSet)base.Container.GetChild("RelatedAfAMethodenSub");
                if (instance == null)
                {
                    // The set is loaded only on first access and then reused, so changes made to
                    // it stay visible through this property.
                    instance = GetRelatedAfAMethodenSub();
                    // Parent is set so the set's items can be linked back to this item, whose
                    // UpdateConstrainedData copies Tabelle into them.
                    instance.Parent = this;
                    base.Container.AddChild("RelatedAfAMethodenSub", instance);
                }
                return instance;
            }
        }

        /// <summary>
        /// Provides the table AnlagenAfADaten related to records identified by
        /// Tabelle column.
        /// </summary>
        [TypeContainedAttribute(typeof(AnlagenAfADatenItem))]
        public AnlagenAfADatenSet RelatedAnlagenAfADaten
        {
            get
            {
                // Same caching scheme as RelatedAfAMethodenSub, under its own key
                // "RelatedAnlagenAfADaten".
                AnlagenAfADatenSet instance = (AnlagenAfADatenSet)base.Container.GetChild("RelatedAnlagenAfADaten");
                if (instance == null)
                {
                    instance = GetRelatedAnlagenAfADaten();
                    // Links the set to this item so that UpdateConstrainedData can write Tabelle
                    // into the AfAMethode column of each AnlagenAfADatenItem.
                    instance.Parent = this;
                    base.Container.AddChild("RelatedAnlagenAfADaten", instance);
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
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public static AfAMethodenItem Create(IEntityAdapter adapter, string tabelle)
		{
			// The adapter is attached, but the item is not persisted here.
			return new AfAMethodenItem(tabelle) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public static AfAMethodenItem Fetch(IEntityAdapter adapter, string tabelle)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, tabelle, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AfAMethodenItem Fetch(IEntityAdapter adapter, string tabelle, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Tabelle is the whole key, so at most one row is expected.
			parameters.AddClauseParameter(TabelleFieldID, tabelle);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AfAMethodenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfAMethodenItem>(parameters);
		}


		/// <summary>
		/// Deletes a matching <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> from the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public static bool Delete(IEntityAdapter adapter, string tabelle)
		{
			// A transient item with only Tabelle set identifies the row to delete.
			AfAMethodenItem entity = new AfAMethodenItem(tabelle);
			// Returns false instead of throwing when TryDelete does not succeed.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion


        #region Data Retrieval

        /// <summary>
        /// Fetches the AfAMethodenSub entities related to this item.
        /// </summary>
        public AfAMethodenSubSet GetRelatedAfAMethodenSub()
        {
            // An item that was never saved cannot have stored children, so an empty set is
            // returned without a query. Rows added to it get their key columns from
            // UpdateConstrainedData.
            if (State == EntityDataState.New)
            {
                return new AfAMethodenSubSet();
            }
            else
            {
                // Children are selected by this item's Tabelle value, read with
                // uncommittedSnapshot false.
                return AfAMethodenSubSet.Fetch(Adapter, Tabelle, false);
            }
        }

        /// <summary>
        /// Fetches the AnlagenAfADaten entities related to this item.
        /// </summary>
        public AnlagenAfADatenSet GetRelatedAnlagenAfADaten()
        {
            // Same rule as GetRelatedAfAMethodenSub: a new item skips the query and gets an empty
            // set.
            if (State == EntityDataState.New)
            {
                return new AnlagenAfADatenSet();
            }
            else
            {
                // Here the child rows refer to this item through their AfAMethode column, not
                // through a column named Tabelle, hence the separate FetchByAfAMethoden call.
                return AnlagenAfADatenSet.FetchByAfAMethoden(Adapter, Tabelle, false);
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

            // Copies the parent key into the child, so a child keeps pointing at this row even
            // after Tabelle changes on the parent.
            if (childEntity is AfAMethodenSubItem)
            {
                ((AfAMethodenSubItem)childEntity).Tabelle = Tabelle;
                // A child matches at most one of the two types, so checking stops at the first
                // match.
                return;
            }

            // For this child the parent's Tabelle is stored in AfAMethode, so the column names
            // differ on the two sides.
            if (childEntity is AnlagenAfADatenItem)
            {
                ((AnlagenAfADatenItem)childEntity).AfAMethode = Tabelle;
                return;
            }

        }

        #endregion


	}

	#endregion


	#region AfAMethodenSet CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.AfAMethoden' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AfAMethodenSet : EntitySet<AfAMethodenItem>
	{

		#region Protected Constants


		#endregion


		#region Contructors

		/// <summary>
		/// Public default constructor.
		/// </summary>
		public AfAMethodenSet()
		{
		}


		#endregion


		#region Public Static Properties and Fields

		/// <summary>
		/// Provides the type of the entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(AfAMethodenItem); }
		}


		#endregion


		#region Public Static Comfort Methods

		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		public static AfAMethodenSet Fetch(IEntityAdapter adapter)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AfAMethodenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so every AfAMethoden row is requested.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AfAMethodenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfAMethodenSet>(parameters);
		}


		/// <summary>
		/// Finds an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenItem"/> from the collection object.
		/// </summary>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public AfAMethodenItem FindItem(string tabelle)
		{
			// Searches only the rows already loaded in this set, matching the single key column
			// Tabelle.
			return FindFirst(AfAMethodenItem.TabelleFieldID, tabelle);
		}


		#endregion

	}

	#endregion




}
