using System;
using System.ComponentModel;
using System.Data;
using System.Text;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Dispo Item
	/// <summary>
	/// Planning disposition row, keyed by position ID and tenant; the links to plan and plan
	/// position are nullable and are not filled in by any parent here.
	/// </summary>
	[Serializable()]
	public class ArtikelPlanungDispoItem : EntityItem
	{
		#region Field IDs
		/// <summary>
		/// Column names used for field access, query clauses and set lookups; renaming one breaks
		/// every place that addresses the column by that name.
		/// </summary>
		public const string PosIDFieldID = "PosID";
		public const string MandantFieldID = "Mandant";
		public const string PosIDParentFieldID = "PosIDParent";
		public const string PlanPosIDFieldID = "PlanPosID";
		public const string PlanIDFieldID = "PlanID";
		public const string PlannummerFieldID = "Plannummer";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string PositionstypFieldID = "Positionstyp";
		public const string DatumBedarfFieldID = "DatumBedarf";
		public const string DatumStartFieldID = "DatumStart";
		public const string MengeBasisFieldID = "MengeBasis";
		public const string MengeBasisKumuliertFieldID = "MengeBasisKumuliert";
		public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";
		public const string IstManuellFieldID = "IstManuell";
		public const string IstVerarbeitetFieldID = "IstVerarbeitet";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field IDs

		#region Constructors
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArtikelPlanungDispoItem() : base() {}

		/// <summary>
		/// Constructs a new <see cref="ArtikelPlanungDispoItem"/> taking the primary key as parameters.
		/// </summary>
		/// <param name="posID">Primary key value of type <see cref="Int32"/>.</param>
		/// <param name="mandant">Primary key value of type <see cref="Int16"/>.</param>
		public ArtikelPlanungDispoItem(Int32 posID, Int16 mandant) : this()
		{
			// Sets only the key; every other field stays unset until it is assigned or loaded.
			this.PosID = posID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Loads 1:1 values from another <see cref="ArtikelPlanungDispoItem"/>.
		/// </summary>
		/// <param name="source"><see cref="ArtikelPlanungDispoItem"/> to load values from.</param>
		public ArtikelPlanungDispoItem(ArtikelPlanungDispoItem source) : base()
		{
			// Unlike the plan item's copy constructor, this one keeps the source's key, so the
			// copy refers to the same record.
			this.Clone(source);
		}
		#endregion Constructors

		#region Public Properties
		/// <summary>
		/// Gets or sets the value of the PosID field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the PosID field.</value>
		public Int32 PosID
		{
			// The key is read without a null check; on an item where the key was never set, what
			// comes back is up to the base getter.
			get { return (Int32) base.GetInt32(PosIDFieldID); }
			set { base[PosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Mandant field.</value>
		public Int16 Mandant
		{
			get { return (Int16) base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the PosIDParent field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the PosIDParent field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int32? PosIDParent
		{
			// Null means the row has no parent disposition; read PosIDParentValue when a plain int
			// is required.
			get { return base.GetNullableInt32(PosIDParentFieldID); }
			set { base[PosIDParentFieldID] = value; }
		}

		/// <summary>
		/// Gets the PosIDParent value.
		/// </summary>
		/// <remarks>In contrast to <see cref="PosIDParent"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int32"/> stored in the PosIDParent field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 PosIDParentValue
		{
			// A non-null reading of the same column for UI binding; callers that must tell null
			// apart from a real value use PosIDParent instead.
			get { return (Int32) base.GetInt32(PosIDParentFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the PlanPosID field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the PlanPosID field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int32? PlanPosID
		{
			// Null means the disposition is not tied to a plan position.
			get { return base.GetNullableInt32(PlanPosIDFieldID); }
			set { base[PlanPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the PlanPosID value.
		/// </summary>
		/// <remarks>In contrast to <see cref="PlanPosID"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int32"/> stored in the PlanPosID field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 PlanPosIDValue
		{
			// The non-null reading cannot tell a missing link apart from a stored value, so it is
			// not suited to key checks.
			get { return (Int32) base.GetInt32(PlanPosIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the PlanID field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the PlanID field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int32? PlanID
		{
			// The plan link is optional and is not set by
			// ArtikelPlanungItem.UpdateConstrainedData, which only handles positions and archive
			// entries.
			get { return base.GetNullableInt32(PlanIDFieldID); }
			set { base[PlanIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the PlanID value.
		/// </summary>
		/// <remarks>In contrast to <see cref="PlanID"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int32"/> stored in the PlanID field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 PlanIDValue
		{
			// Read-only on purpose: writes go through PlanID so that null can still be stored.
			get { return (Int32) base.GetInt32(PlanIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Plannummer field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Plannummer field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Plannummer
		{
			// Plan number is copied onto the row as well as held in PlanID; nothing here keeps the
			// two in step.
			get { return base.GetNullableString(PlannummerFieldID); }
			set { base[PlannummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Plannummer value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Plannummer"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Plannummer field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String PlannummerValue
		{
			// For binding only; the nullable form is the one to use for comparisons.
			get { return (String) base.GetString(PlannummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Artikelnummer field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Artikelnummer field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Artikelnummer
		{
			// Nullable here, while the plan's own Plannummer is read through the non-null getter.
			get { return base.GetNullableString(ArtikelnummerFieldID); }
			set { base[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Artikelnummer value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Artikelnummer"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Artikelnummer field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ArtikelnummerValue
		{
			// Display-safe reading of the article number, hidden from data binding and the
			// designer.
			get { return (String) base.GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the AuspraegungID field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the AuspraegungID field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int32? AuspraegungID
		{
			// Null when the article has no variant.
			get { return base.GetNullableInt32(AuspraegungIDFieldID); }
			set { base[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the AuspraegungID value.
		/// </summary>
		/// <remarks>In contrast to <see cref="AuspraegungID"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int32"/> stored in the AuspraegungID field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AuspraegungIDValue
		{
			// Non-null reading of the variant, for the UI only.
			get { return (Int32) base.GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Positionstyp field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Positionstyp field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int16? Positionstyp
		{
			// Stored as a 16-bit code; no named meanings for its values appear in these classes.
			get { return base.GetNullableInt16(PositionstypFieldID); }
			set { base[PositionstypFieldID] = value; }
		}

		/// <summary>
		/// Gets the Positionstyp value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Positionstyp"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int16"/> stored in the Positionstyp field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 PositionstypValue
		{
			// Non-null reading of the position type; it cannot tell null apart from a stored code.
			get { return (Int16) base.GetInt16(PositionstypFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the DatumBedarf field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the DatumBedarf field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? DatumBedarf
		{
			// Null is allowed, so code that sorts or compares dates has to handle a missing demand
			// date.
			get { return base.GetNullableDateTime(DatumBedarfFieldID); }
			set { base[DatumBedarfFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumBedarf value.
		/// </summary>
		/// <remarks>In contrast to <see cref="DatumBedarf"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the DatumBedarf field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime DatumBedarfValue
		{
			// Non-null reading for binding; it is not a real date when the column is empty.
			get { return (DateTime) base.GetDateTime(DatumBedarfFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the DatumStart field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the DatumStart field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? DatumStart
		{
			// Start date, stored on its own and not worked out from DatumBedarf anywhere in this
			// class.
			get { return base.GetNullableDateTime(DatumStartFieldID); }
			set { base[DatumStartFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumStart value.
		/// </summary>
		/// <remarks>In contrast to <see cref="DatumStart"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the DatumStart field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime DatumStartValue
		{
			// Display-safe reading of the start date.
			get { return (DateTime) base.GetDateTime(DatumStartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the MengeBasis field.
		/// </summary>
		/// <value>Value of type <see cref="Decimal"/> to be stored in the MengeBasis field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Decimal? MengeBasis
		{
			// Decimal avoids rounding drift when quantities are added up into MengeBasisKumuliert.
			get { return base.GetNullableDecimal(MengeBasisFieldID); }
			set { base[MengeBasisFieldID] = value; }
		}

		/// <summary>
		/// Gets the MengeBasis value.
		/// </summary>
		/// <remarks>In contrast to <see cref="MengeBasis"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Decimal"/> stored in the MengeBasis field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MengeBasisValue
		{
			// The non-null reading may look like a real quantity where the column is empty, so
			// totals should use MengeBasis.
			get { return (Decimal) base.GetDecimal(MengeBasisFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the MengeBasisKumuliert field.
		/// </summary>
		/// <value>Value of type <see cref="Decimal"/> to be stored in the MengeBasisKumuliert field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Decimal? MengeBasisKumuliert
		{
			// The running total is stored as given; nothing in this class recomputes it when
			// MengeBasis changes.
			get { return base.GetNullableDecimal(MengeBasisKumuliertFieldID); }
			set { base[MengeBasisKumuliertFieldID] = value; }
		}

		/// <summary>
		/// Gets the MengeBasisKumuliert value.
		/// </summary>
		/// <remarks>In contrast to <see cref="MengeBasisKumuliert"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Decimal"/> stored in the MengeBasisKumuliert field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal MengeBasisKumuliertValue
		{
			// Display-safe reading of the running total.
			get { return (Decimal) base.GetDecimal(MengeBasisKumuliertFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Wiederbeschaffungszeit field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Wiederbeschaffungszeit field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int16? Wiederbeschaffungszeit
		{
			// A 16-bit value, so it holds at most 32767 in whatever unit the caller uses.
			get { return base.GetNullableInt16(WiederbeschaffungszeitFieldID); }
			set { base[WiederbeschaffungszeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the Wiederbeschaffungszeit value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Wiederbeschaffungszeit"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int16"/> stored in the Wiederbeschaffungszeit field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 WiederbeschaffungszeitValue
		{
			// Non-null reading for binding only.
			get { return (Int16) base.GetInt16(WiederbeschaffungszeitFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the IstManuell field.
		/// </summary>
		/// <value>Value of type <see cref="Boolean"/> to be stored in the IstManuell field.</value>
		public Boolean IstManuell
		{
			// The column is Int16; Convert.ToBoolean treats any non-zero value as true, so rows
			// that hold 1 or -1 both read as true.
			get { return Convert.ToBoolean(base.GetInt16(IstManuellFieldID)); }
			// True is written as -1, not 1, and false as 0; keep this encoding for anything else
			// that reads the column.
			set { if (value == true) base[IstManuellFieldID] = (Int16) (-1); else base[IstManuellFieldID] = (Int16) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the IstVerarbeitet field.
		/// </summary>
		/// <value>Value of type <see cref="Boolean"/> to be stored in the IstVerarbeitet field.</value>
		public Boolean IstVerarbeitet
		{
			// Same Int16 encoding as IstManuell: any non-zero value reads as true.
			get { return Convert.ToBoolean(base.GetInt16(IstVerarbeitetFieldID)); }
			// Writes -1 for true and 0 for false, matching the other flag columns.
			set { if (value == true) base[IstVerarbeitetFieldID] = (Int16) (-1); else base[IstVerarbeitetFieldID] = (Int16) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		/// <value>Value of type <see cref="Byte[]"/> to be stored in the Timestamp field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version bytes for the record; they are compared, not read as a value, and are
			// hidden from binding.
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}
		#endregion Public Properties

		#region Overridden Properties
		/// <summary>
		/// Gets the <see cref="Type" /> of the EntityItem.
		/// </summary>
		public override Type EntityType
		{
			// Tells the base class which entity type this item holds.
			get
			{
				// Returns the concrete type so the adapter can map this item to its table.
				return typeof(ArtikelPlanungDispoItem);
			}
		}
		#endregion Overridden properties

		#region Public Static Methods / Properties / Fields
		/// <summary>
		/// Creates a <see cref="ArtikelPlanungDispoItem"/> using a primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="posID">ID</param>
		/// <param name="mandant">ID des Mandanten</param>
		/// <returns>Newly created <see cref="ArtikelPlanungDispoItem"/>.</returns>
		public static ArtikelPlanungDispoItem Create(IEntityAdapter adapter, Int32 posID, Int16 mandant)
		{
			// The adapter is set after construction so the new item can later load or save through
			// it.
			ArtikelPlanungDispoItem item = new ArtikelPlanungDispoItem(posID, mandant);
			// This only creates the item in memory; nothing is written to the database until it is
			// saved through the adapter.
			item.Adapter = adapter;
			// Returns the new, unsaved item that carries only its key.
			return item;
		}
		#endregion Public Static Methods / Properties / Fields

		#region Public Static Methods / Properties / Fields - DB Access
		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoItem"/> using the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="posID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <returns><see cref="ArtikelPlanungDispoItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungDispoItem Fetch(IEntityAdapter adapter, Int32 posID, Int16 mandant)
		{
			// Default overload that reads committed data only.
			return Fetch(adapter, posID, mandant, false);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoItem"/> using the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="posID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <param name="uncommittedSnapshot"><see cref="Boolean"/> value indicating whether the query snapshot isolation level will be used.</param>
		/// <returns><see cref="ArtikelPlanungDispoItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungDispoItem Fetch(IEntityAdapter adapter, Int32 posID, Int16 mandant, bool uncommittedSnapshot)
		{
			// A new parameter list for each call keeps the snapshot flag separate between calls.
			QueryParameterList parameters = new QueryParameterList ();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// primary key clause parameters
			parameters.AddClauseParameter(PosIDFieldID, posID);
			// Position ID together with tenant makes up the full key, so at most one row should
			// match.
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// Goes through the general overload so that all fetches share one adapter path.
			return ArtikelPlanungDispoItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungDispoItem"/> using a specified set of <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters"><see cref="QueryParameterList"/> that define the predicates to use for the query.</param>
		/// <returns><see cref="ArtikelPlanungDispoItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungDispoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether null or an exception comes back for a missing row is decided by the adapter.
			return adapter.Fetch<ArtikelPlanungDispoItem>(parameters);
		}

		/// <summary>
		/// Attempts to delete a corresponding database recordusing the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="posID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <returns><see cref="Boolean"/> value indicating success or failure.</returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 posID, Int16 mandant)
		{
			// A transient item that carries only the key serves as the delete criterion; it is
			// never loaded first.
			ArtikelPlanungDispoItem crit = new ArtikelPlanungDispoItem(posID, mandant);
			// Failure comes back as false and is not thrown as an exception, so callers must check
			// the result.
			return adapter.TryDelete(crit).IsSucceeded;
		}
		#endregion Public Static Methods / Properties / Fields - DB Access

		#region Overridden Methods
		/// <summary>
		/// Updates constrained data (i.e. foreign key values)
		/// </summary>
		/// <param name="childEntity">Child <see cref="IEntityItem"/>.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Overridden Methods
	}
	#endregion Dispo Item
}
