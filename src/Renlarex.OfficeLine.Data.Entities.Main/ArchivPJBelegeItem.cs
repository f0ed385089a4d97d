namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.ComponentModel;

	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// Represents a single instance of <see cref="ArchivPJBelegeItem" /> entity.
	/// </summary>
	/// <remarks>
	/// <para>
	/// This class represents an single entity instance of source table [ArchivPJBelege].
	/// The <see cref="ArchivPJBelegeItem" /> class extends the <see cref="EntityItem" /> class which provides
	/// the generic methods for persisting and accessing entity data.
	/// </para>
	/// <para>
	/// The <see cref="ArchivPJBelegeItem" /> class represents the data of exactly one record of the
	/// database table [ArchivPJBelege]. To create a new instance which will add a new record
	/// on database level you may use the static <see cref="ArchivPJBelegeItem.Create" /> methods.
	/// </para>
	/// <para>
	/// If you have a primary key (PK) you may populate an instance of this class with existing data using the static
	/// <see cref="ArchivPJBelegeItem.Fetch(IEntityAdapter, int, int, int, short )" /> method.
	/// To persist your data/changes back to the database use the <see cref="EntityItem.Save" />
	/// method of <see cref="EntityItem" /> class.
	/// You may delete the persistent instance of this ArchivPJBelegeItem by calling the <see cref="EntityItem.Delete" />
	/// method of <see cref="EntityItem" /> class.
	/// </para>
	/// <para>
	/// Performing the fetch, save or delete operations the toolkit will execute the appropriated sql statements internally.
	/// </para>
	/// </remarks>
	[Serializable]
	public class ArchivPJBelegeItem : EntityItem
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeItem" /> class.
		/// </summary>
		/// <remarks>
		/// This default constructor is used to support deserialization process. User code should always 
		/// use static <see cref="ArchivPJBelegeItem.Create" /> methods to obtain an instance of <see cref="ArchivPJBelegeItem" /> class.
		/// </remarks>
		public ArchivPJBelegeItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used initialize managed EntityItem instance
		/// by passing minimal mandatory information.
		/// </remarks>
		public ArchivPJBelegeItem(int aenderungsNr, int belID, int erfassungstyp, short mandant)
			: base()
		{
			// These four values form the key; unlike the info item there is no Sortierung, so one
			// change, document and entry type give a single totals row.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPJBelegeItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used to populate a new <see cref="ArchivPJBelegeItem" /> instance with
		/// predefined data.
		/// </remarks>
		public ArchivPJBelegeItem(ArchivPJBelegeItem source)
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
				// Key columns use non-nullable getters; the totals below are nullable.
				return this.GetInt32(ArchivPJBelegeItem.AenderungsNrFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.AenderungsNrFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the bel id.
		/// </summary>
		public int BelID
		{
		    get
		    {
				return this.GetInt32(ArchivPJBelegeItem.BelIDFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.BelIDFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the erfassungstyp.
		/// </summary>
		public int Erfassungstyp
		{
		    get
		    {
				// Part of the key, so changing it on a loaded item changes which row it addresses.
				return this.GetInt32(ArchivPJBelegeItem.ErfassungstypFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.ErfassungstypFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the mandant.
		/// </summary>
		public short Mandant
		{
		    get
		    {
				return this.GetInt16(ArchivPJBelegeItem.MandantFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the zwischensumme.
		/// </summary>
		public decimal? Zwischensumme
		{
		    get
		    {
				// Nullable because the column may be empty; ZwischensummeValue reads it as a plain
				// decimal.
				return this.GetNullableDecimal(ArchivPJBelegeItem.ZwischensummeFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.ZwischensummeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Zwischensumme value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal ZwischensummeValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.ZwischensummeFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the nettobetrag.
		/// </summary>
		public decimal? Nettobetrag
		{
		    get
		    {
				// Same nullable pattern; NettobetragValue gives the non-nullable form.
				return this.GetNullableDecimal(ArchivPJBelegeItem.NettobetragFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.NettobetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Nettobetrag value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal NettobetragValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.NettobetragFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the nettobetrag ew.
		/// </summary>
		public decimal? NettobetragEW
		{
		    get
		    {
				// Kept as a separate column from Nettobetrag and read the same way; the two are
				// not derived from each other in this class.
				return this.GetNullableDecimal(ArchivPJBelegeItem.NettobetragEWFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.NettobetragEWFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the NettobetragEW value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal NettobetragEWValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.NettobetragEWFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the steuerbetrag.
		/// </summary>
		public decimal? Steuerbetrag
		{
		    get
		    {
				// Stored independently; this class does not check it against net and gross
				// amounts.
				return this.GetNullableDecimal(ArchivPJBelegeItem.SteuerbetragFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.SteuerbetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Steuerbetrag value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal SteuerbetragValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.SteuerbetragFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the bruttobetrag.
		/// </summary>
		public decimal? Bruttobetrag
		{
		    get
		    {
				// Stored as read; no sum of net and tax is computed or enforced here.
				return this.GetNullableDecimal(ArchivPJBelegeItem.BruttobetragFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.BruttobetragFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Bruttobetrag value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttobetragValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.BruttobetragFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the bruttobetrag ew.
		/// </summary>
		public decimal? BruttobetragEW
		{
		    get
		    {
				// Separate column beside Bruttobetrag, read and written the same way.
				return this.GetNullableDecimal(ArchivPJBelegeItem.BruttobetragEWFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.BruttobetragEWFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the BruttobetragEW value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttobetragEWValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.BruttobetragEWFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the gewicht.
		/// </summary>
		public decimal? Gewicht
		{
		    get
		    {
				// Nullable decimal like the amounts; GewichtValue gives the plain form.
				return this.GetNullableDecimal(ArchivPJBelegeItem.GewichtFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.GewichtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Gewicht value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal GewichtValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.GewichtFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the brutto ohne AZ.
		/// </summary>
		public decimal? BruttoOhneAZ
		{
		    get
		    {
				// Stored separately from Bruttobetrag and not derived from it in this class.
				return this.GetNullableDecimal(ArchivPJBelegeItem.BruttoOhneAZFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.BruttoOhneAZFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the BruttoOhneAZ value (not null).
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttoOhneAZValue
		{
		    get
		    {
				return this.GetDecimal(ArchivPJBelegeItem.BruttoOhneAZFieldID);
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
				// Hidden from binding and the property grid.
				return this.GetBytes(ArchivPJBelegeItem.TimestampFieldID);
			}

			set
			{
				this[ArchivPJBelegeItem.TimestampFieldID] = value;
			}
		}

		#endregion


		#region Field Name Constants

		/// <summary>
		/// Column names used for the typed properties, the key clauses and the set's FindItem
		/// alike.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		public const string BelIDFieldID = "BelID";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string ZwischensummeFieldID = "Zwischensumme";
		public const string NettobetragFieldID = "Nettobetrag";
		public const string NettobetragEWFieldID = "NettobetragEW";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string BruttobetragFieldID = "Bruttobetrag";
		public const string BruttobetragEWFieldID = "BruttobetragEW";
		public const string GewichtFieldID = "Gewicht";
		public const string BruttoOhneAZFieldID = "BruttoOhneAZ";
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
				return typeof(ArchivPJBelegeItem);
			}
		}
		/// <summary>
		/// Creates a new <see cref="ArchivPJBelegeItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the new instance</param>
		/// <returns>A new <see cref="ArchivPJBelegeItem" /> instance.</returns>
		public static ArchivPJBelegeItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int erfassungstyp, short mandant)
		{
			// The adapter is assigned through the object initializer, so the new item is bound to
			// it on return.
			return new ArchivPJBelegeItem(aenderungsNr, belID, erfassungstyp, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPJBelegeItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeItem" /> instance.</returns>
		public static ArchivPJBelegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int erfassungstyp, short mandant)
		{
			// The short overload always reads committed data only.
			return ArchivPJBelegeItem.Fetch(adapter, aenderungsNr, belID, erfassungstyp, mandant, false);
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPJBelegeItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPJBelegeItem" /> instance.</returns>
		public static ArchivPJBelegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Applies to the whole query and is set before the clauses.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts are always added, so this targets one row.
			parameters.AddClauseParameter(ArchivPJBelegeItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJBelegeItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivPJBelegeItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJBelegeItem.MandantFieldID, mandant);

			return ArchivPJBelegeItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new instance of <see cref="ArchivPJBelegeItem" /> instance filled by data matching passed strongly typed parameters..
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPJBelegeItem" /> instance.</returns>
		public static ArchivPJBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What happens when no row matches is left to the adapter.
			return adapter.Fetch<ArchivPJBelegeItem>(parameters);
		}

		/// <summary>
		/// Deletes an <see cref="ArchivPJBelegeItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="belID">Unique record key <em>bel id</em>.</param>
		/// <param name="erfassungstyp">Unique record key <em>erfassungstyp</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <returns><b>true</b> if deleted successfully; otherwise <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, int erfassungstyp, short mandant)
		{
		    // An unattached item holding only the key is used; nothing is fetched first, so the
		    // timestamp is not loaded.
		    ArchivPJBelegeItem item = new ArchivPJBelegeItem(aenderungsNr, belID, erfassungstyp, mandant);

			// Only the success flag is returned; the failure reason is dropped.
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
