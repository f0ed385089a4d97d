using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region <base namespace="Renlarex.OfficeLine.Data.Entities.Main" />

	#region ArchivPJRechnungenItem Class

	/// <summary>
	/// Represents a archiv p j rechnungen item in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJRechnungenItem : EntityItem
	{	

		#region Constructors
		
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivPJRechnungenItem ()
		{
		}

		/// <summary>
		/// Constructor with required fields.
		/// </summary>
		public ArchivPJRechnungenItem (Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant)
		{
			// These five fields are the key; BelID and RechnungBelID are stored separately, so one
			// document can link several invoices.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.RechnungBelID = rechnungBelID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Copy Constructor.
		/// </summary>
		public ArchivPJRechnungenItem(ArchivPJRechnungenItem source) : base()
		{
			// Clone comes from the base class; this constructor adds no copying of its own beyond
			// that call.
			this.Clone(source);
		}
		#endregion Constructors

		#region Public Properties
		
		/// <summary>
		/// Gets or sets the value of AenderungsNr.
		/// </summary>
		public Int32 AenderungsNr
		{ 
			get { return this.GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of BelID.
		/// </summary>
		public Int32 BelID
		{ 
			get { return this.GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of RechnungBelID.
		/// </summary>
		public Int32 RechnungBelID
		{ 
			get { return this.GetInt32(RechnungBelIDFieldID); }
			set { this[RechnungBelIDFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of Erfassungstyp.
		/// </summary>
		public Int32 Erfassungstyp
		{ 
			get { return this.GetInt32(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of Mandant.
		/// </summary>
		public Int16 Mandant
		{ 
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of Sortierung.
		/// </summary>
		public Int32? Sortierung
		{ 
			// Null means no value is stored; SortierungValue reads the same field through the
			// non-nullable getter.
			get { return this.GetNullableInt32(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Sortierung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 SortierungValue
		{ 
			// The non-nullable reader is hidden from binding and browsing, so grids show only the
			// nullable property.
			get { return this.GetInt32(SortierungFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Infotyp.
		/// </summary>
		public Int16? Infotyp
		{ 
			get { return this.GetNullableInt16(InfotypFieldID); }
			set { this[InfotypFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Infotyp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 InfotypValue
		{ 
			get { return this.GetInt16(InfotypFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Belegbezeichnung.
		/// </summary>
		public String Belegbezeichnung
		{ 
			// Optional text; Belegbezeichnung uses the nullable getter, while
			// BelegbezeichnungValue uses GetString.
			get { return this.GetNullableString(BelegbezeichnungFieldID); }
			set { this[BelegbezeichnungFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Belegbezeichnung.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BelegbezeichnungValue
		{ 
			get { return this.GetString(BelegbezeichnungFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Belegnummer.
		/// </summary>
		public String Belegnummer
		{ 
			get { return this.GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Belegnummer.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BelegnummerValue
		{ 
			get { return this.GetString(BelegnummerFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Belegdatum.
		/// </summary>
		public DateTime? Belegdatum
		{ 
			// Null means no document date is stored.
			get { return this.GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Belegdatum.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{ 
			get { return this.GetDateTime(BelegdatumFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Rechnungsempfaenger.
		/// </summary>
		public String Rechnungsempfaenger
		{ 
			get { return this.GetNullableString(RechnungsempfaengerFieldID); }
			set { this[RechnungsempfaengerFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Rechnungsempfaenger.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String RechnungsempfaengerValue
		{ 
			get { return this.GetString(RechnungsempfaengerFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of RechnungPeriode.
		/// </summary>
		public Int32? RechnungPeriode
		{ 
			get { return this.GetNullableInt32(RechnungPeriodeFieldID); }
			set { this[RechnungPeriodeFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of RechnungPeriode.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 RechnungPeriodeValue
		{ 
			get { return this.GetInt32(RechnungPeriodeFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Netto.
		/// </summary>
		public Decimal? Netto
		{ 
			// Netto and Brutto are stored as independent fields; neither is computed from the
			// other here.
			get { return this.GetNullableDecimal(NettoFieldID); }
			set { this[NettoFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Netto.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal NettoValue
		{ 
			get { return this.GetDecimal(NettoFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Brutto.
		/// </summary>
		public Decimal? Brutto
		{ 
			get { return this.GetNullableDecimal(BruttoFieldID); }
			set { this[BruttoFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Brutto.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BruttoValue
		{ 
			get { return this.GetDecimal(BruttoFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{ 
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
				

		#endregion Public Properties

		#region Public Consts
		// Field IDs.
		public const string AenderungsNrFieldID = "AenderungsNr";
		/// <summary>
		/// These names are the keys for the base indexer, for query clauses and for predicates;
		/// renaming one changes which field every lookup and filter addresses.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string RechnungBelIDFieldID = "RechnungBelID";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string SortierungFieldID = "Sortierung";
		public const string InfotypFieldID = "Infotyp";
		public const string BelegbezeichnungFieldID = "Belegbezeichnung";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";
		public const string RechnungPeriodeFieldID = "RechnungPeriode";
		public const string NettoFieldID = "Netto";
		public const string BruttoFieldID = "Brutto";
		public const string TimestampFieldID = "Timestamp";


		#endregion Public Consts

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJRechnungenItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJRechnungenItem);}
		}

		#endregion

		#region Public Methods

		#region Create

		/// <summary>
		/// Creates an entity with the given data and assigns the adapter to it.
		/// </summary>
		public static ArchivPJRechnungenItem Create(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant)
		{
			ArchivPJRechnungenItem archivPJRechnungenItem = new ArchivPJRechnungenItem(aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant);
			// The item gets the adapter here; the constructor alone leaves Adapter unassigned.
			archivPJRechnungenItem.Adapter = adapter;
			return archivPJRechnungenItem;
		}

		#endregion Create

		#region Fetch

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant)
		{	
			// Defaults uncommittedSnapshot to false.
			return ArchivPJRechnungenItem.Fetch(adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, false);			
		}

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, bool uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Every key field becomes an equality clause; a single wrong value yields no match.
			parameters.AddClauseParameter(ArchivPJRechnungenItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJRechnungenItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivPJRechnungenItem.RechnungBelIDFieldID, rechnungBelID);
			parameters.AddClauseParameter(ArchivPJRechnungenItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJRechnungenItem.MandantFieldID, mandant);
			return ArchivPJRechnungenItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJRechnungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJRechnungenItem>(parameters);
		}

		#endregion Fetch

		#region Delete

		/// <summary>
		/// Deletes an entity for the given entity data from database.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant)
		{	
			// Built only to carry the key values; it gets no adapter, and adapter.TryDelete is
			// called directly.
			ArchivPJRechnungenItem archivPJRechnungenItem = new ArchivPJRechnungenItem(aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant);

			// Reports failure as false instead of throwing, so callers must check the result.
			return adapter.TryDelete(archivPJRechnungenItem).IsSucceeded;
		}

		#endregion Delete

		#endregion Public Methods

		#region Internal Methods

		/// <summary>
		/// Left empty; this entity passes nothing on to child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{			
		}

		#endregion Internal Methods
	}

	#endregion ArchivPJRechnungenItem Class
	
	#region ArchivPJRechnungenSet Class

	/// <summary>
	/// Represents a archiv p j rechnungen set in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJRechnungenSet : EntitySet<ArchivPJRechnungenItem>
	{
		#region Constructors
		
		/// <summary>
		/// Constructor.
		/// </summary>
		public ArchivPJRechnungenSet ()
		{
		}
		#endregion Constructors

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJRechnungenItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJRechnungenItem);}
		}

		#endregion

		#region Public Methods

		#region Fetch

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return ArchivPJRechnungenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client alone, so the set holds every linked invoice of that client.
			parameters.AddClauseParameter(ArchivPJRechnungenItem.MandantFieldID, mandant);
			return ArchivPJRechnungenSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJRechnungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJRechnungenSet>(parameters);
		}
		#endregion Fetch

		#region Find

		/// <summary>
		/// Finds an item with the given values.
		/// </summary>
		public ArchivPJRechnungenItem FindItem(Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant)
		{	
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArchivPJRechnungenItem.AenderungsNrFieldID, aenderungsNr);
			predicates.AddEquals(ArchivPJRechnungenItem.BelIDFieldID, belID);
			predicates.AddEquals(ArchivPJRechnungenItem.RechnungBelIDFieldID, rechnungBelID);
			predicates.AddEquals(ArchivPJRechnungenItem.ErfassungstypFieldID, erfassungstyp);
			predicates.AddEquals(ArchivPJRechnungenItem.MandantFieldID, mandant);
			// Searches only items already loaded in this set and returns the first match, without
			// querying the database.
			return this.FindFirst(predicates);
		}

		#endregion Find

		#endregion Public Methods
	}

	#endregion ArchivPJRechnungenSet Class

	#endregion
}
