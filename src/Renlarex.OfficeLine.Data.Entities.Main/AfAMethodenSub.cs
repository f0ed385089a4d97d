namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Text;

	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
	using Renlarex.OfficeLine.Data;


	#region AfAMethodenSubItem CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.AfAMethodenSub' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AfAMethodenSubItem : EntityItem
	{

		#region Public Constants

		/// <summary>
		/// Name of property and persistence database column 'Tabelle'
		/// </summary>
		public const string TabelleFieldID = "Tabelle";

		/// <summary>
		/// Name of property and persistence database column 'ID'
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Name of property and persistence database column 'Jahr'
		/// </summary>
		public const string JahrFieldID = "Jahr";

		/// <summary>
		/// Name of property and persistence database column 'AfAMethode'
		/// </summary>
		public const string AfAMethodeFieldID = "AfAMethode";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz0'
		/// </summary>
		public const string Prozentsatz0FieldID = "Prozentsatz0";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz1'
		/// </summary>
		public const string Prozentsatz1FieldID = "Prozentsatz1";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz2'
		/// </summary>
		public const string Prozentsatz2FieldID = "Prozentsatz2";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz3'
		/// </summary>
		public const string Prozentsatz3FieldID = "Prozentsatz3";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz4'
		/// </summary>
		public const string Prozentsatz4FieldID = "Prozentsatz4";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz5'
		/// </summary>
		public const string Prozentsatz5FieldID = "Prozentsatz5";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz6'
		/// </summary>
		public const string Prozentsatz6FieldID = "Prozentsatz6";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz7'
		/// </summary>
		public const string Prozentsatz7FieldID = "Prozentsatz7";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz8'
		/// </summary>
		public const string Prozentsatz8FieldID = "Prozentsatz8";

		/// <summary>
		/// Name of property and persistence database column 'Prozentsatz9'
		/// </summary>
		public const string Prozentsatz9FieldID = "Prozentsatz9";

		/// <summary>
		/// Name of property and persistence database column 'Timestamp'
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Contructors

		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> class.
		/// </summary>
		public AfAMethodenSubItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> class.
		/// </summary>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		public AfAMethodenSubItem(string tabelle)
		{
			// Sets only Tabelle. ID, the second key column, must be assigned separately, as Delete
			// does.
			this.Tabelle = tabelle;
		}


		/// <summary>
		/// Copy constructor.
		/// </summary>
		public AfAMethodenSubItem(AfAMethodenSubItem source)
		{
			// Copies the column values of source through the base class.
			base.Clone(source);
		}

		#endregion


		#region Public Properties

		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Tabelle'.
		/// This property corresponds to the database column 'AfAMethodenSub.Tabelle'
		/// </summary>
		public string Tabelle
		{
			get { return this.GetString(TabelleFieldID); }
			set { base[TabelleFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.ID'.
		/// This property corresponds to the database column 'AfAMethodenSub.ID'
		/// </summary>
		public int ID
		{
			get { return this.GetInt32(IDFieldID); }
			set { base[IDFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Jahr'.
		/// This property corresponds to the database column 'AfAMethodenSub.Jahr'
		/// </summary>
		public short? Jahr
		{
			get { return this.GetNullableInt16(JahrFieldID); }
			set { base[JahrFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Jahr'.
		/// This property corresponds to the database column 'AfAMethodenSub.Jahr'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JahrValue
		{
			// Non-nullable view of Jahr, hidden from data binding. Use Jahr when an unset year
			// must be told apart.
			get { return this.GetInt16(JahrFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.AfAMethode'.
		/// This property corresponds to the database column 'AfAMethodenSub.AfAMethode'
		/// </summary>
		public string AfAMethode
		{
			// Read with GetNullableString, unlike Tabelle. AfAMethodeValue is the form read with
			// GetString.
			get { return this.GetNullableString(AfAMethodeFieldID); }
			set { base[AfAMethodeFieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.AfAMethode'.
		/// This property corresponds to the database column 'AfAMethodenSub.AfAMethode'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AfAMethodeValue
		{
			get { return this.GetString(AfAMethodeFieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz0'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz0'
		/// </summary>
		public decimal? Prozentsatz0
		{
			get { return this.GetNullableDecimal(Prozentsatz0FieldID); }
			set { base[Prozentsatz0FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz0'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz0'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz0Value
		{
			// Prozentsatz0 to Prozentsatz9 each come in a nullable form and a hidden non-nullable
			// Value form. Use the nullable form when an empty percentage must be told apart.
			get { return this.GetDecimal(Prozentsatz0FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz1'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz1'
		/// </summary>
		public decimal? Prozentsatz1
		{
			get { return this.GetNullableDecimal(Prozentsatz1FieldID); }
			set { base[Prozentsatz1FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz1'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz1'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz1Value
		{
			get { return this.GetDecimal(Prozentsatz1FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz2'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz2'
		/// </summary>
		public decimal? Prozentsatz2
		{
			get { return this.GetNullableDecimal(Prozentsatz2FieldID); }
			set { base[Prozentsatz2FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz2'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz2'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz2Value
		{
			get { return this.GetDecimal(Prozentsatz2FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz3'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz3'
		/// </summary>
		public decimal? Prozentsatz3
		{
			get { return this.GetNullableDecimal(Prozentsatz3FieldID); }
			set { base[Prozentsatz3FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz3'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz3'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz3Value
		{
			get { return this.GetDecimal(Prozentsatz3FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz4'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz4'
		/// </summary>
		public decimal? Prozentsatz4
		{
			get { return this.GetNullableDecimal(Prozentsatz4FieldID); }
			set { base[Prozentsatz4FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz4'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz4'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz4Value
		{
			get { return this.GetDecimal(Prozentsatz4FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz5'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz5'
		/// </summary>
		public decimal? Prozentsatz5
		{
			get { return this.GetNullableDecimal(Prozentsatz5FieldID); }
			set { base[Prozentsatz5FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz5'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz5'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz5Value
		{
			get { return this.GetDecimal(Prozentsatz5FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz6'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz6'
		/// </summary>
		public decimal? Prozentsatz6
		{
			get { return this.GetNullableDecimal(Prozentsatz6FieldID); }
			set { base[Prozentsatz6FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz6'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz6'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz6Value
		{
			get { return this.GetDecimal(Prozentsatz6FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz7'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz7'
		/// </summary>
		public decimal? Prozentsatz7
		{
			get { return this.GetNullableDecimal(Prozentsatz7FieldID); }
			set { base[Prozentsatz7FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz7'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz7'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz7Value
		{
			get { return this.GetDecimal(Prozentsatz7FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz8'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz8'
		/// </summary>
		public decimal? Prozentsatz8
		{
			get { return this.GetNullableDecimal(Prozentsatz8FieldID); }
			set { base[Prozentsatz8FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz8'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz8'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz8Value
		{
			get { return this.GetDecimal(Prozentsatz8FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Prozentsatz9'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz9'
		/// </summary>
		public decimal? Prozentsatz9
		{
			get { return this.GetNullableDecimal(Prozentsatz9FieldID); }
			set { base[Prozentsatz9FieldID] = value; }
		}


		/// <summary>
		/// Gets the value of data column 'AfAMethodenSub.Prozentsatz9'.
		/// This property corresponds to the database column 'AfAMethodenSub.Prozentsatz9'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Prozentsatz9Value
		{
			get { return this.GetDecimal(Prozentsatz9FieldID); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'AfAMethodenSub.Timestamp'.
		/// This property corresponds to the database column 'AfAMethodenSub.Timestamp'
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
			get { return typeof(AfAMethodenSubItem); }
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
		public static AfAMethodenSubItem Create(IEntityAdapter adapter, string tabelle)
		{
			// Only Tabelle is set. ID must be assigned before the item is saved.
			return new AfAMethodenSubItem(tabelle) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="iD">optional value for the data column ID</param>
		public static AfAMethodenSubItem Fetch(IEntityAdapter adapter, string tabelle, int iD)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, tabelle, iD, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="iD">optional value for the data column ID</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AfAMethodenSubItem Fetch(IEntityAdapter adapter, string tabelle, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Tabelle and ID together form the key. Both are needed to select a single row.
			parameters.AddClauseParameter(TabelleFieldID, tabelle);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AfAMethodenSubItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfAMethodenSubItem>(parameters);
		}


		/// <summary>
		/// Deletes a matching <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> from the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="iD">optional value for the data column ID</param>
		public static bool Delete(IEntityAdapter adapter, string tabelle, int iD)
		{
			// The constructor takes only Tabelle, so ID is set on the next line. Without it the
			// key handed to TryDelete would be incomplete.
			AfAMethodenSubItem entity = new AfAMethodenSubItem(tabelle);
			entity.ID = iD;
			// Returns false instead of throwing when TryDelete does not succeed.
			return adapter.TryDelete(entity).IsSucceeded;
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
		}

		#endregion

	}

	#endregion


	#region AfAMethodenSubSet CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.AfAMethodenSub' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AfAMethodenSubSet : EntitySet<AfAMethodenSubItem>
	{

		#region Protected Constants


		#endregion


		#region Contructors

		/// <summary>
		/// Public default constructor.
		/// </summary>
		public AfAMethodenSubSet()
		{
		}


		#endregion


		#region Public Static Properties and Fields

		/// <summary>
		/// Provides the type of the entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(AfAMethodenSubItem); }
		}


		#endregion


		#region Public Static Comfort Methods

		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		public static AfAMethodenSubSet Fetch(IEntityAdapter adapter)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AfAMethodenSubSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so rows for every Tabelle are requested.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AfAMethodenSubSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AfAMethodenSubSet>(parameters);
		}


		/// <summary>
		/// Finds an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubItem"/> from the collection object.
		/// </summary>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="iD">optional value for the data column ID</param>
		public AfAMethodenSubItem FindItem(string tabelle, int iD)
		{
			// Searches the rows already loaded into this set; no query is sent to the store.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();
			parameters.AddEquals(AfAMethodenSubItem.TabelleFieldID, tabelle);
			parameters.AddEquals(AfAMethodenSubItem.IDFieldID, iD);
			// Both key columns must be equal for a row to match.
			return FindFirst(parameters);
		}


        /// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AfAMethodenSubSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="tabelle">optional value for the data column Tabelle</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AfAMethodenSubSet Fetch(IEntityAdapter adapter, string tabelle, bool uncommittedSnapshot)
        {
            // Used by AfAMethodenItem.GetRelatedAfAMethodenSub to load all rows of one Tabelle.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AfAMethodenSubItem.TabelleFieldID, tabelle);
            return Fetch(adapter, parameters);
		}


		#endregion

	}

	#endregion




}
