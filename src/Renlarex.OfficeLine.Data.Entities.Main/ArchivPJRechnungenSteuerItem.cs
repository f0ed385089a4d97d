using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region <base namespace="Renlarex.OfficeLine.Data.Entities.Main" />

	#region ArchivPJRechnungenSteuerItem Class

	/// <summary>
	/// Represents a archiv p j rechnungen steuer item in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJRechnungenSteuerItem : EntityItem
	{	

		#region Constructors
		
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivPJRechnungenSteuerItem ()
		{
		}

		/// <summary>
		/// Constructor with required fields.
		/// </summary>
		public ArchivPJRechnungenSteuerItem (Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// Same key as the linked invoice record plus Steuercode, giving one tax line per tax
			// code for each invoice link.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.RechnungBelID = rechnungBelID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
			this.Steuercode = steuercode;
		}
		
		
		/// <summary>
		/// Copy Constructor.
		/// </summary>
		public ArchivPJRechnungenSteuerItem(ArchivPJRechnungenSteuerItem source) : base()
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
		/// Gets or sets the value of Steuercode.
		/// </summary>
		public Int16 Steuercode
		{ 
			// Steuercode is a key field and so is non-nullable, unlike the nullable base and
			// amount fields.
			get { return this.GetInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of Steuerbasis.
		/// </summary>
		public Decimal? Steuerbasis
		{ 
			// Steuerbasis and Steuerbetrag are stored independently; no rate or calculation ties
			// them together here.
			get { return this.GetNullableDecimal(SteuerbasisFieldID); }
			set { this[SteuerbasisFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Steuerbasis.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SteuerbasisValue
		{ 
			get { return this.GetDecimal(SteuerbasisFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Steuerbetrag.
		/// </summary>
		public Decimal? Steuerbetrag
		{ 
			get { return this.GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Steuerbetrag.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SteuerbetragValue
		{ 
			get { return this.GetDecimal(SteuerbetragFieldID); }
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
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerbasisFieldID = "Steuerbasis";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string TimestampFieldID = "Timestamp";


		#endregion Public Consts

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJRechnungenSteuerItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJRechnungenSteuerItem);}
		}

		#endregion

		#region Public Methods

		#region Create

		/// <summary>
		/// Creates an entity with the given data and assigns the adapter to it.
		/// </summary>
		public static ArchivPJRechnungenSteuerItem Create(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			ArchivPJRechnungenSteuerItem archivPJRechnungenSteuerItem = new ArchivPJRechnungenSteuerItem(aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode);
			// The item gets the adapter here; the constructor alone leaves Adapter unassigned.
			archivPJRechnungenSteuerItem.Adapter = adapter;
			return archivPJRechnungenSteuerItem;
		}

		#endregion Create

		#region Fetch

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{	
			// Defaults uncommittedSnapshot to false.
			return ArchivPJRechnungenSteuerItem.Fetch(adapter, aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode, false);			
		}

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode, bool uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.BelIDFieldID, belID);
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.RechnungBelIDFieldID, rechnungBelID);
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.MandantFieldID, mandant);
			// The tax code is the sixth key clause; leaving it out would match every tax line of
			// the invoice link.
			parameters.AddClauseParameter(ArchivPJRechnungenSteuerItem.SteuercodeFieldID, steuercode);
			return ArchivPJRechnungenSteuerItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJRechnungenSteuerItem>(parameters);
		}

		#endregion Fetch

		#region Delete

		/// <summary>
		/// Deletes an entity for the given entity data from database.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 rechnungBelID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{	
			// Built only to carry the key values; it gets no adapter.
			ArchivPJRechnungenSteuerItem archivPJRechnungenSteuerItem = new ArchivPJRechnungenSteuerItem(aenderungsNr, belID, rechnungBelID, erfassungstyp, mandant, steuercode);

			// Reports failure as false instead of throwing, so callers must check the result.
			return adapter.TryDelete(archivPJRechnungenSteuerItem).IsSucceeded;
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

	#endregion ArchivPJRechnungenSteuerItem Class

	#endregion
}
