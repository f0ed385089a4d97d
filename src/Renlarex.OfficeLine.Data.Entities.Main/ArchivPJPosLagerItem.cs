using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region <base namespace="Renlarex.OfficeLine.Data.Entities.Main" />

	#region ArchivPJPosLagerItem Class

	/// <summary>
	/// Represents a archiv p j pos lager item in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJPosLagerItem : EntityItem
	{	

		#region Constructors
		
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivPJPosLagerItem ()
		{
		}

		/// <summary>
		/// Constructor with required fields.
		/// </summary>
		public ArchivPJPosLagerItem (Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant)
		{
			// The six constructor arguments form the key that Fetch, Delete and FindItem match on;
			// an item built without any of them cannot be found or deleted by key.
			this.AenderungsNr = aenderungsNr;
			this.BelPosID = belPosID;
			this.BelPosStID = belPosStID;
			this.PlatzID = platzID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Copy Constructor.
		/// </summary>
		public ArchivPJPosLagerItem(ArchivPJPosLagerItem source) : base()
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
		/// Gets or sets the value of BelPosID.
		/// </summary>
		public Int32 BelPosID
		{ 
			get { return this.GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of BelPosStID.
		/// </summary>
		public Int32 BelPosStID
		{ 
			get { return this.GetInt32(BelPosStIDFieldID); }
			set { this[BelPosStIDFieldID] = value; }
		}
				
		/// <summary>
		/// Gets or sets the value of PlatzID.
		/// </summary>
		public Int32 PlatzID
		{ 
			get { return this.GetInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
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
		/// Gets or sets the value of MengeBasis.
		/// </summary>
		public Decimal? MengeBasis
		{ 
			// Null here means no value is stored; MengeBasisValue reads the same field through the
			// non-nullable getter.
			get { return this.GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of MengeBasis.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal MengeBasisValue
		{ 
			// Not bindable and not browsable, so grids and designers show only the nullable
			// MengeBasis.
			get { return this.GetDecimal(MengeBasisFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Menge.
		/// </summary>
		public Decimal? Menge
		{ 
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}
				
		/// <summary>
		///  Gets the value of Menge.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal MengeValue
		{ 
			get { return this.GetDecimal(MengeFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{ 
			// Hidden from binding; the field is set and read through the base indexer like every
			// other field.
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
		public const string BelPosIDFieldID = "BelPosID";
		public const string BelPosStIDFieldID = "BelPosStID";
		public const string PlatzIDFieldID = "PlatzID";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string MengeBasisFieldID = "MengeBasis";
		public const string MengeFieldID = "Menge";
		public const string TimestampFieldID = "Timestamp";


		#endregion Public Consts

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJPosLagerItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJPosLagerItem);}
		}

		#endregion

		#region Public Methods

		#region Create

		/// <summary>
		/// Creates an entity with the given data and assigns the adapter to it.
		/// </summary>
		public static ArchivPJPosLagerItem Create(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant)
		{
			ArchivPJPosLagerItem archivPJPosLagerItem = new ArchivPJPosLagerItem(aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant);
			// The item gets the adapter here; the constructor alone leaves Adapter unassigned.
			archivPJPosLagerItem.Adapter = adapter;
			return archivPJPosLagerItem;
		}

		#endregion Create

		#region Fetch

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJPosLagerItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant)
		{	
			// Defaults uncommittedSnapshot to false.
			return ArchivPJPosLagerItem.Fetch(adapter, aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant, false);			
		}

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJPosLagerItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant, bool uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clauses are added; it rides with the parameter list to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Every key field becomes an equality clause, so a single wrong value yields no match
			// rather than a near one.
			parameters.AddClauseParameter(ArchivPJPosLagerItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJPosLagerItem.BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(ArchivPJPosLagerItem.BelPosStIDFieldID, belPosStID);
			parameters.AddClauseParameter(ArchivPJPosLagerItem.PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(ArchivPJPosLagerItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJPosLagerItem.MandantFieldID, mandant);
			return ArchivPJPosLagerItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJPosLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJPosLagerItem>(parameters);
		}

		#endregion Fetch

		#region Delete

		/// <summary>
		/// Deletes an entity for the given entity data from database.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant)
		{	
			// Built only to carry the key values; it gets no adapter, and adapter.TryDelete is
			// called directly.
			ArchivPJPosLagerItem archivPJPosLagerItem = new ArchivPJPosLagerItem(aenderungsNr, belPosID, belPosStID, platzID, erfassungstyp, mandant);

			// Reports failure as false instead of throwing, so callers must check the result.
			return adapter.TryDelete(archivPJPosLagerItem).IsSucceeded;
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

	#endregion ArchivPJPosLagerItem Class
	
	#region ArchivPJPosLagerSet Class

	/// <summary>
	/// Represents a archiv p j pos lager set in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJPosLagerSet : EntitySet<ArchivPJPosLagerItem>
	{
		#region Constructors
		
		/// <summary>
		/// Constructor.
		/// </summary>
		public ArchivPJPosLagerSet ()
		{
		}
		#endregion Constructors

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJPosLagerItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJPosLagerItem);}
		}

		#endregion

		#region Public Methods

		#region Fetch

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosLagerSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return ArchivPJPosLagerSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosLagerSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client alone, so the set holds every entry of that client across all
			// change numbers.
			parameters.AddClauseParameter(ArchivPJPosLagerItem.MandantFieldID, mandant);
			return ArchivPJPosLagerSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJPosLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJPosLagerSet>(parameters);
		}
		#endregion Fetch

		#region Find

		/// <summary>
		/// Finds an item with the given values.
		/// </summary>
		public ArchivPJPosLagerItem FindItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int32 erfassungstyp, Int16 mandant)
		{	
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArchivPJPosLagerItem.AenderungsNrFieldID, aenderungsNr);
			predicates.AddEquals(ArchivPJPosLagerItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(ArchivPJPosLagerItem.BelPosStIDFieldID, belPosStID);
			predicates.AddEquals(ArchivPJPosLagerItem.PlatzIDFieldID, platzID);
			predicates.AddEquals(ArchivPJPosLagerItem.ErfassungstypFieldID, erfassungstyp);
			predicates.AddEquals(ArchivPJPosLagerItem.MandantFieldID, mandant);
			// Searches only items already loaded in this set and returns the first match, without
			// querying the database.
			return this.FindFirst(predicates);
		}

		#endregion Find

		#endregion Public Methods
	}

	#endregion ArchivPJPosLagerSet Class

	#endregion
}
