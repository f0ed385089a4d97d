namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.ComponentModel;

	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// Represents a single instance of <see cref="ArchivPicklistenPosSerienNrItem" /> entity.
	/// </summary>
	/// <remarks>
	/// <para>
	/// This class represents an single entity instance of source table [ArchivPicklistenPosSerienNr].
	/// The <see cref="ArchivPicklistenPosSerienNrItem" /> class extends the <see cref="EntityItem" /> class which provides
	/// the generic methods for persisting and accessing entity data.
	/// </para>
	/// <para>
	/// The <see cref="ArchivPicklistenPosSerienNrItem" /> class represents the data of exactly one record of the
	/// database table [ArchivPicklistenPosSerienNr]. To create a new instance which will add a new record
	/// on database level you may use the static <see cref="ArchivPicklistenPosSerienNrItem.Create" /> methods.
	/// </para>
	/// <para>
	/// If you have a primary key (PK) you may populate an instance of this class with existing data using the static
	/// <see cref="ArchivPicklistenPosSerienNrItem.Fetch(IEntityAdapter, int, string, short, int )" /> method.
	/// To persist your data/changes back to the database use the <see cref="EntityItem.Save" />
	/// method of <see cref="EntityItem" /> class.
	/// You may delete the persistent instance of this ArchivPicklistenPosSerienNrItem by calling the <see cref="EntityItem.Delete" />
	/// method of <see cref="EntityItem" /> class.
	/// </para>
	/// <para>
	/// Performing the fetch, save or delete operations the toolkit will execute the appropriated sql statements internally.
	/// </para>
	/// </remarks>
	[Serializable]
	public class ArchivPicklistenPosSerienNrItem : EntityItem
	{

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenPosSerienNrItem" /> class.
		/// </summary>
		/// <remarks>
		/// This default constructor is used to support deserialization process. User code should always 
		/// use static <see cref="ArchivPicklistenPosSerienNrItem.Create" /> methods to obtain an instance of <see cref="ArchivPicklistenPosSerienNrItem" /> class.
		/// </remarks>
		public ArchivPicklistenPosSerienNrItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenPosSerienNrItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used initialize managed EntityItem instance
		/// by passing minimal mandatory information.
		/// </remarks>
		public ArchivPicklistenPosSerienNrItem(int pickPosId, string seriennummer, short mandant, int aenderungsNr)
			: base()
		{
			// The four values set here are the same ones Fetch, Delete and FindItem match on, so
			// an instance built with this constructor carries enough to address exactly one row.
			this.PickPosId = pickPosId;
			this.Seriennummer = seriennummer;
			this.Mandant = mandant;
			this.AenderungsNr = aenderungsNr;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArchivPicklistenPosSerienNrItem" /> class.
		/// </summary>
		/// <remarks>
		/// This user constructor is used to populate a new <see cref="ArchivPicklistenPosSerienNrItem" /> instance with
		/// predefined data.
		/// </remarks>
		public ArchivPicklistenPosSerienNrItem(ArchivPicklistenPosSerienNrItem source)
			: base()
		{
			// Copies field values from the source through the base class; which fields and whether
			// the adapter comes along is decided by Clone, not here.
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
				// GetInt32 reads the value stored under the field name; the constant must match
				// the column name the adapter uses, or reads and writes go to a different slot.
				return this.GetInt32(ArchivPicklistenPosSerienNrItem.AenderungsNrFieldID);
			}

			set
			{
				// Writes go through the base indexer keyed by field name, so renaming a constant
				// without the column changes which value is persisted.
				this[ArchivPicklistenPosSerienNrItem.AenderungsNrFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the pick pos id.
		/// </summary>
		public int PickPosId
		{
		    get
		    {
				return this.GetInt32(ArchivPicklistenPosSerienNrItem.PickPosIdFieldID);
			}

			set
			{
				this[ArchivPicklistenPosSerienNrItem.PickPosIdFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the seriennummer.
		/// </summary>
		public string Seriennummer
		{
		    get
		    {
				// Read with GetString rather than GetNullableString, so this key column is treated
				// as always present.
				return this.GetString(ArchivPicklistenPosSerienNrItem.SeriennummerFieldID);
			}

			set
			{
				this[ArchivPicklistenPosSerienNrItem.SeriennummerFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the mandant.
		/// </summary>
		public short Mandant
		{
		    get
		    {
				// The client number is a short here and in every Fetch, Delete and FindItem
				// overload; passing an int needs an explicit cast.
				return this.GetInt16(ArchivPicklistenPosSerienNrItem.MandantFieldID);
			}

			set
			{
				this[ArchivPicklistenPosSerienNrItem.MandantFieldID] = value;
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
				// Exposed as raw bytes and hidden from binding and the property grid, so it is
				// never shown or edited in the UI.
				return this.GetBytes(ArchivPicklistenPosSerienNrItem.TimestampFieldID);
			}

			set
			{
				this[ArchivPicklistenPosSerienNrItem.TimestampFieldID] = value;
			}
		}

		#endregion


		#region Field Name Constants

		/// <summary>
		/// These strings are the column names used both in query clauses and as keys into the
		/// item's field store; all lookups in the set classes use them too.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		public const string PickPosIdFieldID = "PickPosId";
		public const string SeriennummerFieldID = "Seriennummer";
		public const string MandantFieldID = "Mandant";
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
				return typeof(ArchivPicklistenPosSerienNrItem);
			}
		}
		/// <summary>
		/// Creates a new <see cref="ArchivPicklistenPosSerienNrItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the new instance</param>
		/// <returns>A new <see cref="ArchivPicklistenPosSerienNrItem" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrItem Create(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant, int aenderungsNr)
		{
			// The adapter is attached through the object initializer, so the new item is bound to
			// it before the caller gets it; the plain constructors leave Adapter unset.
			return new ArchivPicklistenPosSerienNrItem(pickPosId, seriennummer, mandant, aenderungsNr) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPicklistenPosSerienNrItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="pickPosId">Unique record key <em>pick pos id</em>.</param>
		/// <param name="seriennummer">Unique record key <em>seriennummer</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSerienNrItem" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant, int aenderungsNr)
		{
			// The short overload always reads committed data only; call the overload with
			// uncommittedSnapshot to read uncommitted rows.
			return ArchivPicklistenPosSerienNrItem.Fetch(adapter, pickPosId, seriennummer, mandant, aenderungsNr, false);
		}

		/// <summary>
		/// Fetches an existing <see cref="ArchivPicklistenPosSerienNrItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="pickPosId">Unique record key <em>pick pos id</em>.</param>
		/// <param name="seriennummer">Unique record key <em>seriennummer</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <param name="uncommittedSnapshot"><b>true</b> to read not comitted data; <b>false</b> to read commited data only.</param>
		/// <returns>An existing <see cref="ArchivPicklistenPosSerienNrItem" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant, int aenderungsNr, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Set before any clause is added; it applies to the whole query, not to one parameter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.PickPosIdFieldID, pickPosId);
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.SeriennummerFieldID, seriennummer);
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(ArchivPicklistenPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);

			// All four key parts are always added, so a partial key can never reach this
			// single-item fetch through this overload.
			return ArchivPicklistenPosSerienNrItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a new instance of <see cref="ArchivPicklistenPosSerienNrItem" /> instance filled by data matching passed strongly typed parameters..
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="parameters"><see cref="QueryParameterList" /> passed to <see cref="IEntityAdapter.Fetch" /> to fill the new instance with data.</param>
		/// <returns>The created and populated <see cref="ArchivPicklistenPosSerienNrItem" /> instance.</returns>
		public static ArchivPicklistenPosSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter's Fetch, not by this
			// method.
			return adapter.Fetch<ArchivPicklistenPosSerienNrItem>(parameters);
		}

		/// <summary>
		/// Deletes an <see cref="ArchivPicklistenPosSerienNrItem" /> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> to attach the instance</param>
		/// <param name="pickPosId">Unique record key <em>pick pos id</em>.</param>
		/// <param name="seriennummer">Unique record key <em>seriennummer</em>.</param>
		/// <param name="mandant">Unique record key <em>mandant</em>.</param>
		/// <param name="aenderungsNr">Unique record key <em>aenderungs nr</em>.</param>
		/// <returns><b>true</b> if deleted successfully; otherwise <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int pickPosId, string seriennummer, short mandant, int aenderungsNr)
		{
		    // A fresh, unattached item holding only the key values is enough for the delete; no
		    // fetch happens first, so the row's other columns and timestamp are not loaded.
		    ArchivPicklistenPosSerienNrItem item = new ArchivPicklistenPosSerienNrItem(pickPosId, seriennummer, mandant, aenderungsNr);

			// Only the success flag is passed on; the reason for a failed delete is dropped, and
			// no exception is raised here for a failed attempt.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Left empty because this entity has no child entities whose data must follow changes to
		/// its keys.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
