namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.ComponentModel;

	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// Represents a single instance of <see cref="ArchivPJBelegeInfoItem" /> entity.
	/// </summary>
	/// <remarks>
	/// <para>
	/// This class represents an single entity instance of source table [ArchivPJBelegeInfo].
	/// The <see cref="ArchivPJBelegeInfoItem" /> class extends the <see cref="EntityItem" /> class which provides
	/// the generic methods for persisting and accessing entity data.
	/// </para>
	/// <para>
	/// The <see cref="ArchivPJBelegeInfoItem" /> class represents the data of exactly one record of the
	/// database table [ArchivPJBelegeInfo]. To create a new instance which will add a new record
	/// on database level you may use the static <see cref="ArchivPJBelegeInfoItem.Create" /> methods.
	/// </para>
	/// <para>
	/// If you have a primary key (PK) you may populate an instance of this class with existing data using the static
	/// <see cref="ArchivPJBelegeInfoItem.Fetch(IEntityAdapter, int, int, int, int, short )" /> method.
	/// To persist your data/changes back to the database use the <see cref="EntityItem.Save" />
	/// method of <see cref="EntityItem" /> class.
	/// You may delete the persistent instance of this ArchivPJBelegeInfoItem by calling the <see cref="EntityItem.Delete" />
	/// method of <see cref="EntityItem" /> class.
	/// </para>
	/// <para>
	/// Performing the fetch, save or delete operations the toolkit will execute the appropriated sql statements internally.
	/// </para>
	/// </remarks>
	[Serializable]
	public class ArchivPJBelegeInfoItem : EntityItem
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeInfoItem" /> class.
		/// </summary>
		/// <remarks>
		/// This default constructor is used to support deserialization process. User code should always 
		/// use static <see cref="ArchivPJBelegeInfoItem.Create" /> methods to obtain an instance of <see cref="ArchivPJBelegeInfoItem" /> class.
		/// </remarks>
		public ArchivPJBelegeInfoItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeInfoItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used initialize managed EntityItem instance
		/// by passing minimal mandatory information.
		/// </remarks>
		public ArchivPJBelegeInfoItem(int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
			: base()
		{
			// These five values are the full key used by Fetch, Delete and FindItem; Sortierung
			// and Erfassungstyp are part of it, so several info lines can share one change and
			// document.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.Sortierung = sortierung;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeInfoItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used to populate a new <see cref="ArchivPJBelegeInfoItem" /> instance with
		/// predefined data.
		/// </remarks>
		public ArchivPJBelegeInfoItem(ArchivPJBelegeInfoItem source)
			: base()
		{
			// Field values are taken from the source through the base Clone.
			this.Clone(source);
		}

		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the aenderungs nr.
		/// </summary>
		public int AenderungsNr
		{
		    get
		    {
				// Key columns are read with non-nullable getters; the optional columns below use
				// the nullable ones.
				return this.GetInt32(ArchivPJBelegeInfoItem.AenderungsNrFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.AenderungsNrFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the bel id.
		/// </summary>
		public int BelID
		{
		    get
		    {
				return this.GetInt32(ArchivPJBelegeInfoItem.BelIDFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.BelIDFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the sortierung.
		/// </summary>
		public int Sortierung
		{
		    get
		    {
				// Part of the key, so changing this value on a loaded item changes which row it
				// addresses.
				return this.GetInt32(ArchivPJBelegeInfoItem.SortierungFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.SortierungFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the erfassungstyp.
		/// </summary>
		public int Erfassungstyp
		{
		    get
		    {
				return this.GetInt32(ArchivPJBelegeInfoItem.ErfassungstypFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.ErfassungstypFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the mandant.
		/// </summary>
		public short Mandant
		{
		    get
		    {
				return this.GetInt16(ArchivPJBelegeInfoItem.MandantFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the infotyp.
		/// </summary>
		public Int16? Infotyp
		{
		    get
		    {
				// Nullable because the column may hold no value; use InfotypValue only when a
				// value is known to be present.
				return this.GetNullableInt16(ArchivPJBelegeInfoItem.InfotypFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.InfotypFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Infotyp value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public Int16 InfotypValue
		{
		    get
		    {
				// Reads the same field through the non-nullable getter; what it returns for an
				// empty column is up to GetInt16.
				return this.GetInt16(ArchivPJBelegeInfoItem.InfotypFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the beleg bezeichnung.
		/// </summary>
		public string Belegbezeichnung
		{
		    get
		    {
				// Nullable string; BelegbezeichnungValue reads the same field through GetString.
				return this.GetNullableString(ArchivPJBelegeInfoItem.BelegbezeichnungFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.BelegbezeichnungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegbezeichnung value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string BelegbezeichnungValue
		{
		    get
		    {
				return this.GetString(ArchivPJBelegeInfoItem.BelegbezeichnungFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the beleg nummer.
		/// </summary>
		public string Belegnummer
		{
		    get
		    {
				// Nullable string; BelegnummerValue below reads the same field without null
				// handling.
				return this.GetNullableString(ArchivPJBelegeInfoItem.BelegnummerFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.BelegnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegnummer value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string BelegnummerValue
		{
		    get
		    {
				return this.GetString(ArchivPJBelegeInfoItem.BelegnummerFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the beleg datum.
		/// </summary>
		public DateTime? Belegdatum
		{
		    get
		    {
				// Null when no date is stored; BelegdatumValue gives a plain DateTime through
				// GetDateTime.
				return this.GetNullableDateTime(ArchivPJBelegeInfoItem.BelegdatumFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.BelegdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegdatum value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime BelegdatumValue
		{
		    get
		    {
				return this.GetDateTime(ArchivPJBelegeInfoItem.BelegdatumFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the skonto.
		/// </summary>
		public decimal? Skonto
		{
		    get
		    {
				// Amount columns are nullable decimals, each paired with a hidden Value property
				// for callers that need a plain decimal.
				return this.GetNullableDecimal(ArchivPJBelegeInfoItem.SkontoFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.SkontoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Skonto value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal SkontoValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeInfoItem.SkontoFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the brutto.
		/// </summary>
		public decimal? Brutto
		{
		    get
		    {
				// Same nullable pattern as Skonto; BruttoValue reads it through GetDecimal.
				return this.GetNullableDecimal(ArchivPJBelegeInfoItem.BruttoFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.BruttoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Brutto value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttoValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeInfoItem.BruttoFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the optimistic-lock column.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
		    get
		    {
				// Hidden from binding and the property grid, so it never appears in the UI.
				return this.GetBytes(ArchivPJBelegeInfoItem.TimestampFieldID);
			}

			set
			{
				this[ArchivPJBelegeInfoItem.TimestampFieldID] = value;
			}
		}

		#endregion


		#region Field Name Constants

		/// <summary>
		/// Column names shared by the typed properties, the query clauses and the set's FindItem;
		/// changing one here changes both reads and lookups.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		public const string BelIDFieldID = "BelID";
		public const string SortierungFieldID = "Sortierung";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string InfotypFieldID = "Infotyp";
		public const string BelegbezeichnungFieldID = "Belegbezeichnung";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string SkontoFieldID = "Skonto";
		public const string BruttoFieldID = "Brutto";
		public const string TimestampFieldID = "Timestamp";
		#endregion								

		#region Public Methods

		/// <summary>
		/// Gets the type of the object the class represents.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArchivPJBelegeInfoItem);
			}
		}
		/// <summary>
		/// Creates a new <see cref="ArchivPJBelegeInfoItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the new instance</param>
		/// <returns>A new <see cref="ArchivPJBelegeInfoItem" /> instance.</returns>
		public static ArchivPJBelegeInfoItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// The adapter is assigned through the object initializer, so the returned item is
			// already bound to it.
			return new ArchivPJBelegeInfoItem(aenderungsNr, belID, sortierung, erfassungstyp, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPJBelegeInfoItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="sortierung">Unique record key <em>sortierung</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeInfoItem" /> instance.</returns>
		public static ArchivPJBelegeInfoItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
		{
			// The short overload always reads committed data only.
			return ArchivPJBelegeInfoItem.Fetch(adapter, aenderungsNr, belID, sortierung, erfassungstyp, mandant, false);
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPJBelegeInfoItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="sortierung">Unique record key <em>sortierung</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeInfoItem" /> instance.</returns>
		public static ArchivPJBelegeInfoItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Applies to the whole query and is set before the clauses.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All five key parts are always added, so this overload targets a single row.
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.SortierungFieldID, sortierung);
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJBelegeInfoItem.MandantFieldID, mandant);

			return ArchivPJBelegeInfoItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new instance of <see cref="ArchivPJBelegeInfoItem" /> instance filled by data matching passed strongly typed parameters..
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPJBelegeInfoItem" /> instance.</returns>
		public static ArchivPJBelegeInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What happens when no row matches is decided by the adapter's Fetch.
			return adapter.Fetch<ArchivPJBelegeInfoItem>(parameters);
		}

		/// <summary>
		/// Deletes an <see cref="ArchivPJBelegeInfoItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="sortierung">Unique record key <em>sortierung</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns><b>true</b> if deleted successfully; otherwise <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, int sortierung, int erfassungstyp, short mandant)
		{
		    // Built without an adapter and with only key values; no fetch happens before the
		    // delete, so the timestamp is not loaded.
		    ArchivPJBelegeInfoItem item = new ArchivPJBelegeInfoItem(aenderungsNr, belID, sortierung, erfassungstyp, mandant);

			// Only success or failure is returned; the failure reason is dropped and no exception
			// is raised here.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty because this entity has no child entities to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
