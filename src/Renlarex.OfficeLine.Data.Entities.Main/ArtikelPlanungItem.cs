using System;
using System.ComponentModel;
using System.Data;
using System.Text;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Planung Item
	/// <summary>
	/// Plan header keyed by PlanID and tenant; it owns the position and archive sets and passes its
	/// keys down to their items.
	/// </summary>
	[Serializable()]
	public class ArtikelPlanungItem : EntityItem
	{
		#region Field IDs
		/// <summary>
		/// Column names shared by property access, query clauses and the key handling.
		/// </summary>
		public const string PlanIDFieldID = "PlanID";
		public const string MandantFieldID = "Mandant";
		public const string PlannummerFieldID = "Plannummer";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string MatchcodeFieldID = "Matchcode";
		public const string DatumErstelltFieldID = "DatumErstellt";
		public const string BenutzerErstelltFieldID = "BenutzerErstellt";
		public const string DatumGeaendertFieldID = "DatumGeaendert";
		public const string BenutzerGeaendertFieldID = "BenutzerGeaendert";
		public const string PlanartFieldID = "Planart";
		public const string PlanungStartFieldID = "PlanungStart";
		public const string PlanungEndeFieldID = "PlanungEnde";
		public const string IntervallFieldID = "Intervall";
		public const string AbsatzzeitpunktFieldID = "Absatzzeitpunkt";
		public const string MemoFieldID = "Memo";
		public const string AktivFieldID = "Aktiv";
		public const string TimestampFieldID = "Timestamp";
		#endregion Field IDs

		#region Constructors
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArtikelPlanungItem() : base() {}

		/// <summary>
		/// Constructs a new <see cref="ArtikelPlanungItem"/> taking the primary key as parameters.
		/// </summary>
		/// <param name="planID">Primary key value of type <see cref="Int32"/>.</param>
		/// <param name="mandant">Primary key value of type <see cref="Int16"/>.</param>
		public ArtikelPlanungItem(Int32 planID, Int16 mandant) : this()
		{
			// Only the two key parts are set here.
			this.PlanID = planID;
			// Tenant is part of the key, and child items later copy it from here.
			this.Mandant = mandant;
		}

		/// <summary>
		/// Loads 1:1 values from another <see cref="ArtikelPlanungItem"/>.
		/// </summary>
		/// <param name="source"><see cref="ArtikelPlanungItem"/> to load values from.</param>
		public ArtikelPlanungItem(ArtikelPlanungItem source) : base()
		{
			// Copy everything first, then clear PlanID, so the copy saves as a new plan under the
			// same tenant and does not overwrite the source.
			this.Clone(source);
			// reset primary keys
			this.PlanID = 0;
		}
		#endregion Constructors

		#region Public Properties
		/// <summary>
		/// Gets or sets the value of the PlanID field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the PlanID field.</value>
		public Int32 PlanID
		{
			// Child rows receive this value through UpdateConstrainedData, so it must be final
			// before children are saved.
			get { return (Int32) base.GetInt32(PlanIDFieldID); }
			set { base[PlanIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Mandant field.</value>
		public Int16 Mandant
		{
			// The tenant is passed to child positions and archive entries together with PlanID.
			get { return (Int16) base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Plannummer field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Plannummer field.</value>
		public String Plannummer
		{
			// Read through the non-null getter, unlike the optional text fields below.
			get { return (String) base.GetString(PlannummerFieldID); }
			set { base[PlannummerFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Bezeichnung1 field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Bezeichnung1 field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Bezeichnung1
		{
			// Null means no first description has been entered.
			get { return base.GetNullableString(Bezeichnung1FieldID); }
			set { base[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Gets the Bezeichnung1 value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Bezeichnung1"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Bezeichnung1 field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String Bezeichnung1Value
		{
			// Non-null reading for binding only.
			get { return (String) base.GetString(Bezeichnung1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Bezeichnung2 field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Bezeichnung2 field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Bezeichnung2
		{
			// Optional second description line.
			get { return base.GetNullableString(Bezeichnung2FieldID); }
			set { base[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Gets the Bezeichnung2 value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Bezeichnung2"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Bezeichnung2 field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String Bezeichnung2Value
		{
			// Display-safe reading of the second line.
			get { return (String) base.GetString(Bezeichnung2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Matchcode field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Matchcode field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Matchcode
		{
			// Optional search code.
			get { return base.GetNullableString(MatchcodeFieldID); }
			set { base[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Matchcode value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Matchcode"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Matchcode field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String MatchcodeValue
		{
			// Display-safe reading of the match code.
			get { return (String) base.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the DatumErstellt field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the DatumErstellt field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? DatumErstellt
		{
			// Not filled in automatically anywhere in this class.
			get { return base.GetNullableDateTime(DatumErstelltFieldID); }
			set { base[DatumErstelltFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumErstellt value.
		/// </summary>
		/// <remarks>In contrast to <see cref="DatumErstellt"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the DatumErstellt field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime DatumErstelltValue
		{
			// Non-null reading for binding only.
			get { return (DateTime) base.GetDateTime(DatumErstelltFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the BenutzerErstellt field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the BenutzerErstellt field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String BenutzerErstellt
		{
			// Stored as text; nothing in this class sets it.
			get { return base.GetNullableString(BenutzerErstelltFieldID); }
			set { base[BenutzerErstelltFieldID] = value; }
		}

		/// <summary>
		/// Gets the BenutzerErstellt value.
		/// </summary>
		/// <remarks>In contrast to <see cref="BenutzerErstellt"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the BenutzerErstellt field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BenutzerErstelltValue
		{
			// Display-safe reading.
			get { return (String) base.GetString(BenutzerErstelltFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the DatumGeaendert field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the DatumGeaendert field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? DatumGeaendert
		{
			// Not updated on save by any code in this class.
			get { return base.GetNullableDateTime(DatumGeaendertFieldID); }
			set { base[DatumGeaendertFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumGeaendert value.
		/// </summary>
		/// <remarks>In contrast to <see cref="DatumGeaendert"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the DatumGeaendert field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime DatumGeaendertValue
		{
			// Non-null reading for binding only.
			get { return (DateTime) base.GetDateTime(DatumGeaendertFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the BenutzerGeaendert field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the BenutzerGeaendert field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String BenutzerGeaendert
		{
			// Not set automatically by this class.
			get { return base.GetNullableString(BenutzerGeaendertFieldID); }
			set { base[BenutzerGeaendertFieldID] = value; }
		}

		/// <summary>
		/// Gets the BenutzerGeaendert value.
		/// </summary>
		/// <remarks>In contrast to <see cref="BenutzerGeaendert"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the BenutzerGeaendert field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BenutzerGeaendertValue
		{
			// Display-safe reading.
			get { return (String) base.GetString(BenutzerGeaendertFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Planart field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Planart field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int16? Planart
		{
			// A 16-bit code whose values are not named in these classes.
			get { return base.GetNullableInt16(PlanartFieldID); }
			set { base[PlanartFieldID] = value; }
		}

		/// <summary>
		/// Gets the Planart value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Planart"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int16"/> stored in the Planart field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 PlanartValue
		{
			// Non-null reading; it cannot tell null apart from a stored code.
			get { return (Int16) base.GetInt16(PlanartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the PlanungStart field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the PlanungStart field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? PlanungStart
		{
			// Start and end are stored separately; nothing here checks that start comes before
			// end.
			get { return base.GetNullableDateTime(PlanungStartFieldID); }
			set { base[PlanungStartFieldID] = value; }
		}

		/// <summary>
		/// Gets the PlanungStart value.
		/// </summary>
		/// <remarks>In contrast to <see cref="PlanungStart"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the PlanungStart field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime PlanungStartValue
		{
			// Display-safe reading of the start date.
			get { return (DateTime) base.GetDateTime(PlanungStartFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the PlanungEnde field.
		/// </summary>
		/// <value>Value of type <see cref="DateTime"/> to be stored in the PlanungEnde field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public DateTime? PlanungEnde
		{
			// The end of the planning range; it is not checked against PlanungStart.
			get { return base.GetNullableDateTime(PlanungEndeFieldID); }
			set { base[PlanungEndeFieldID] = value; }
		}

		/// <summary>
		/// Gets the PlanungEnde value.
		/// </summary>
		/// <remarks>In contrast to <see cref="PlanungEnde"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="DateTime"/> stored in the PlanungEnde field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime PlanungEndeValue
		{
			// Display-safe reading of the end date.
			get { return (DateTime) base.GetDateTime(PlanungEndeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Intervall field.
		/// </summary>
		/// <value>Value of type <see cref="Int32"/> to be stored in the Intervall field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int32? Intervall
		{
			// Stored as a plain number with no unit attached in this class.
			get { return base.GetNullableInt32(IntervallFieldID); }
			set { base[IntervallFieldID] = value; }
		}

		/// <summary>
		/// Gets the Intervall value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Intervall"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int32"/> stored in the Intervall field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 IntervallValue
		{
			// Non-null reading for binding only.
			get { return (Int32) base.GetInt32(IntervallFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Absatzzeitpunkt field.
		/// </summary>
		/// <value>Value of type <see cref="Int16"/> to be stored in the Absatzzeitpunkt field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public Int16? Absatzzeitpunkt
		{
			// A 16-bit code with no named values here.
			get { return base.GetNullableInt16(AbsatzzeitpunktFieldID); }
			set { base[AbsatzzeitpunktFieldID] = value; }
		}

		/// <summary>
		/// Gets the Absatzzeitpunkt value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Absatzzeitpunkt"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="Int16"/> stored in the Absatzzeitpunkt field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 AbsatzzeitpunktValue
		{
			// Display-safe reading.
			get { return (Int16) base.GetInt16(AbsatzzeitpunktFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Memo field.
		/// </summary>
		/// <value>Value of type <see cref="String"/> to be stored in the Memo field.</value>
		/// <remarks>This vield is nullable.</remarks>
		public String Memo
		{
			// Free text that may be null.
			get { return base.GetNullableString(MemoFieldID); }
			set { base[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the Memo value.
		/// </summary>
		/// <remarks>In contrast to <see cref="Memo"/>, that may contain <see langword="null"/>,
		/// this property guarantees that always a effective value is returned.
		/// Thus, although pure database layer wise matters may be preferred usually,
		/// the UI layer, when connected using Renlarex data source control(s),
		/// will always display an <em>empty</em> field, but never a <em>RecordState</em> problem.</remarks>
		/// <value>Value of type <see cref="String"/> stored in the Memo field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String MemoValue
		{
			// Display-safe reading of the memo.
			get { return (String) base.GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of the Aktiv field.
		/// </summary>
		/// <value>Value of type <see cref="Boolean"/> to be stored in the Aktiv field.</value>
		public Boolean Aktiv
		{
			// The Int16 column reads as true for any non-zero value.
			get { return Convert.ToBoolean(base.GetInt16(AktivFieldID)); }
			// Writes -1 for true and 0 for false, the same encoding as the flags on the
			// disposition rows.
			set { if (value == true) base[AktivFieldID] = (Int16) (-1); else base[AktivFieldID] = (Int16) 0; }
		}

		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		/// <value>Value of type <see cref="Byte[]"/> to be stored in the Timestamp field.</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version bytes; hidden from data binding.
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
				// The concrete type used for mapping to the table.
				return typeof(ArtikelPlanungItem);
			}
		}
		#endregion Overridden properties

		#region Container / Parent Entity(ies) Access
		/// <summary>
		/// Gets the <see cref="ArtikelPlanungPositionenSet"/> of the current <see cref="ArtikelPlanungItem"/>.
		/// </summary>
		/// <value><see cref="ArtikelPlanungPositionenSet"/> representing the currently associated child entities.</value>
		[TypeContained(typeof(ArtikelPlanungPositionenItem))]
		public ArtikelPlanungPositionenSet RelatedArtikelPlanungPositionen
		{
			// The set is loaded lazily on first access and then cached in the container under a
			// fixed name.
			get
			{
				// The key string must match the AddChild call below, or every access would load
				// the set again.
				ArtikelPlanungPositionenSet relatedEntity = (ArtikelPlanungPositionenSet)this.Container.GetChild("RelatedArtikelPlanungPositionen");
				// Null means not loaded yet; an empty set that was cached earlier is reused and
				// not fetched again.
				if (null == relatedEntity)
				{
					// A new plan gets an empty set here and does not query the database.
					relatedEntity = this.GetRelatedArtikelPlanungPositionen();
					// The parent must be set before the set is cached, so that its items can later
					// receive this plan's keys.
					relatedEntity.Parent = this;
					// Later reads return this same instance, so pending edits to the set are kept
					// between reads.
					this.Container.AddChild("RelatedArtikelPlanungPositionen", relatedEntity);
				}
				// The same cached set on every call after the first.
				return relatedEntity;
			}
		}

		/// <summary>
		/// Gets the <see cref="ArtikelPlanungArchivSet"/> of the current <see cref="ArtikelPlanungItem"/>.
		/// </summary>
		/// <value><see cref="ArtikelPlanungArchivSet"/> representing the currently associated child entities.</value>
		[TypeContained(typeof(ArtikelPlanungArchivItem))]
		public ArtikelPlanungArchivSet RelatedArtikelPlanungArchiv
		{
			// Lazy, cached loading, built the same way as the positions property.
			get
			{
				// The cache key must match the AddChild key below.
				ArtikelPlanungArchivSet relatedEntity = (ArtikelPlanungArchivSet)this.Container.GetChild("RelatedArtikelPlanungArchiv");
				// Load only when nothing is cached yet.
				if (null == relatedEntity)
				{
					// Goes through the state check, so a new plan gets an empty set and skips the
					// fetch.
					relatedEntity = this.GetRelatedArtikelPlanungArchiv();
					// The parent link lets UpdateConstrainedData pass PlanID and Mandant down to
					// the archive items.
					relatedEntity.Parent = this;
					// Cached so that later reads see the same set and its changes.
					this.Container.AddChild("RelatedArtikelPlanungArchiv", relatedEntity);
				}
				// Returns the cached instance.
				return relatedEntity;
			}
		}
		#endregion Container / Parent Entity

		#region Public Static Methods / Properties / Fields
		/// <summary>
		/// Creates a <see cref="ArtikelPlanungItem"/> using a primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="planID">Feld: ID (PK)</param>
		/// <param name="mandant">Feld: ID des Mandanten (PK)</param>
		/// <returns>Newly created <see cref="ArtikelPlanungItem"/>.</returns>
		public static ArtikelPlanungItem Create(IEntityAdapter adapter, Int32 planID, Int16 mandant)
		{
			// The key is set by the constructor; everything else stays empty until assigned.
			ArtikelPlanungItem item = new ArtikelPlanungItem(planID, mandant);
			// The adapter must be set before the related-set properties are used, because they
			// fetch through it.
			item.Adapter = adapter;
			// Returns an unsaved item.
			return item;
		}
		#endregion Public Static Methods / Properties / Fields

		#region Public Static Methods / Properties / Fields - DB Access
		/// <summary>
		/// Gets a <see cref="ArtikelPlanungItem"/> using the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="planID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <returns><see cref="ArtikelPlanungItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungItem Fetch(IEntityAdapter adapter, Int32 planID, Int16 mandant)
		{
			// Reads committed rows only.
			return Fetch(adapter, planID, mandant, false);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungItem"/> using the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="planID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <param name="uncommittedSnapshot"><see cref="Boolean"/> value indicating whether the query snapshot isolation level will be used.</param>
		/// <returns><see cref="ArtikelPlanungItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungItem Fetch(IEntityAdapter adapter, Int32 planID, Int16 mandant, bool uncommittedSnapshot)
		{
			// A fresh parameter list for each fetch.
			QueryParameterList parameters = new QueryParameterList ();
			// True includes rows from transactions that have not committed yet.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// primary key clause parameters
			parameters.AddClauseParameter(PlanIDFieldID, planID);
			// Both key parts together select at most one plan.
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// Uses the shared fetch path.
			return ArtikelPlanungItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungItem"/> using a specified set of <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters"><see cref="QueryParameterList"/> that define the predicates to use for the query.</param>
		/// <returns><see cref="ArtikelPlanungItem"/> that represents a record in the database matching the specified predicate(s).</returns>
		public static ArtikelPlanungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter decides what comes back when no row matches.
			return adapter.Fetch<ArtikelPlanungItem>(parameters);
		}

		/// <summary>
		/// Attempts to delete a corresponding database recordusing the primary key.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> to use.</param>
		/// <param name="planID">Primary key.</param>
		/// <param name="mandant">Primary key.</param>
		/// <returns><see cref="Boolean"/> value indicating success or failure.</returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 planID, Int16 mandant)
		{
			// A transient item that carries only the key is used as the delete criterion.
			ArtikelPlanungItem crit = new ArtikelPlanungItem(planID, mandant);
			// Returns false on failure instead of throwing; whether child rows are removed is not
			// handled here.
			return adapter.TryDelete(crit).IsSucceeded;
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungPositionenSet"/> using the primary key.
		/// </summary>
		/// <returns><see cref="ArtikelPlanungPositionenSet"/>  that represents the records in the database matching the PK of the current <see cref="ArtikelPlanungItem"/>.</returns>
		public ArtikelPlanungPositionenSet GetRelatedArtikelPlanungPositionen()
		{
			// check if state indicates a new entity that does not exist in the database
			if (this.State == EntityDataState.New)
			{
				// A new plan has no rows in the database yet, so an empty set is returned and no
				// query is run.
				return new ArtikelPlanungPositionenSet();
			}
			else
			{
				// Filters by plan and tenant and reads committed data only.
				return ArtikelPlanungPositionenSet.Fetch(this.Adapter, this.PlanID, this.Mandant, false);
			}
		}

		/// <summary>
		/// Gets a <see cref="ArtikelPlanungArchivSet"/> using the primary key.
		/// </summary>
		/// <returns><see cref="ArtikelPlanungArchivSet"/>  that represents a record in the database matching the PK of the current <see cref="ArtikelPlanungItem"/>.</returns>
		public ArtikelPlanungArchivSet GetRelatedArtikelPlanungArchiv()
		{
			// check if state indicates a new entity that does not exist in the database
			if (this.State == EntityDataState.New)
			{
				// Empty set for an unsaved plan.
				return new ArtikelPlanungArchivSet();
			}
			else
			{
				// Loads only the archive entries of this plan and tenant.
				return ArtikelPlanungArchivSet.Fetch(this.Adapter, this.PlanID, this.Mandant, false);
			}
		}
		#endregion Public Static Methods / Properties / Fields - DB Access

		#region Overridden Methods
		/// <summary>
		/// Updates constrained data (i.e. foreign key values)
		/// </summary>
		/// <param name="childEntity">Child <see cref="IEntityItem"/>.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
				// A child position takes both key parts from the plan; if PlanID changes later,
				// the children keep the old value until this runs again.
				if (childEntity as ArtikelPlanungPositionenItem != null)
				{
					((ArtikelPlanungPositionenItem) childEntity).PlanID = this.PlanID;
					((ArtikelPlanungPositionenItem) childEntity).Mandant = this.Mandant;
					// Return early so one child is never handled as both types.
					return;
				}
				// Archive entries get the same two keys; any other child type is left untouched.
				if (childEntity as ArtikelPlanungArchivItem != null)
				{
					((ArtikelPlanungArchivItem) childEntity).PlanID = this.PlanID;
					((ArtikelPlanungArchivItem) childEntity).Mandant = this.Mandant;
					// Nothing else is copied to the child, so a PlanPosID on an archive entry must
					// be set by the caller.
					return;
				}
		}
		#endregion Overridden Methods
	}
	#endregion Planung Item
}
