using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region <base namespace="Renlarex.OfficeLine.Data.Entities.Main" />

	#region ArchivPJPosSerienNrItem Class

	/// <summary>
	/// Represents a archiv p j pos serien nr item in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJPosSerienNrItem : EntityItem
	{	

		#region Constructors
		
		/// <summary>
		/// Default constructor.
		/// </summary>
		public ArchivPJPosSerienNrItem ()
		{
		}

		/// <summary>
		/// Constructor with required fields.
		/// </summary>
		public ArchivPJPosSerienNrItem (Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant)
		{
			// Seriennummer is part of the key, so two entries differing only in serial number are
			// separate records.
			this.AenderungsNr = aenderungsNr;
			this.BelPosID = belPosID;
			this.BelPosStID = belPosStID;
			this.PlatzID = platzID;
			this.Seriennummer = seriennummer;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}
		
		
		/// <summary>
		/// Copy Constructor.
		/// </summary>
		public ArchivPJPosSerienNrItem(ArchivPJPosSerienNrItem source) : base()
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
		/// Gets or sets the value of Seriennummer.
		/// </summary>
		public String Seriennummer
		{ 
			// GetString is the non-nullable getter, unlike the GetNullableString used by the
			// optional text fields elsewhere.
			get { return this.GetString(SeriennummerFieldID); }
			set { this[SeriennummerFieldID] = value; }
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
		public const string BelPosIDFieldID = "BelPosID";
		public const string BelPosStIDFieldID = "BelPosStID";
		public const string PlatzIDFieldID = "PlatzID";
		public const string SeriennummerFieldID = "Seriennummer";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";


		#endregion Public Consts

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJPosSerienNrItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJPosSerienNrItem);}
		}

		#endregion

		#region Public Methods

		#region Create

		/// <summary>
		/// Creates an entity with the given data and assigns the adapter to it.
		/// </summary>
		public static ArchivPJPosSerienNrItem Create(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant)
		{
			ArchivPJPosSerienNrItem archivPJPosSerienNrItem = new ArchivPJPosSerienNrItem(aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
			// The item gets the adapter here; the constructor alone leaves Adapter unassigned.
			archivPJPosSerienNrItem.Adapter = adapter;
			return archivPJPosSerienNrItem;
		}

		#endregion Create

		#region Fetch

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSerienNrItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant)
		{	
			// Defaults uncommittedSnapshot to false.
			return ArchivPJPosSerienNrItem.Fetch(adapter, aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant, false);			
		}

		/// <summary>
		/// Fetches an entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSerienNrItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant, bool uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.BelPosStIDFieldID, belPosStID);
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.PlatzIDFieldID, platzID);
			// The serial number is matched as an equality clause like the integer keys.
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.SeriennummerFieldID, seriennummer);
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.MandantFieldID, mandant);
			return ArchivPJPosSerienNrItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJPosSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJPosSerienNrItem>(parameters);
		}

		#endregion Fetch

		#region Delete

		/// <summary>
		/// Deletes an entity for the given entity data from database.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant)
		{	
			// Built only to carry the key values, serial number included; it gets no adapter.
			ArchivPJPosSerienNrItem archivPJPosSerienNrItem = new ArchivPJPosSerienNrItem(aenderungsNr, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);

			// Reports failure as false instead of throwing, so callers must check the result.
			return adapter.TryDelete(archivPJPosSerienNrItem).IsSucceeded;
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

	#endregion ArchivPJPosSerienNrItem Class
	
	#region ArchivPJPosSerienNrSet Class

	/// <summary>
	/// Represents a archiv p j pos serien nr set in the Renlarex OfficeLine system.
	/// </summary>
	[Serializable()]
	public class ArchivPJPosSerienNrSet : EntitySet<ArchivPJPosSerienNrItem>
	{
		#region Constructors
		
		/// <summary>
		/// Constructor.
		/// </summary>
		public ArchivPJPosSerienNrSet ()
		{
		}
		#endregion Constructors

		#region Public Properties Explained
		/// <summary>
		/// Gets the Entity Type, which is the ArchivPJPosSerienNrItem.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivPJPosSerienNrItem);}
		}

		#endregion

		#region Public Methods

		#region Fetch

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return ArchivPJPosSerienNrSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches entity for the given entity data.
		/// </summary>
		public static ArchivPJPosSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client alone, so the set holds every serial number entry of that
			// client.
			parameters.AddClauseParameter(ArchivPJPosSerienNrItem.MandantFieldID, mandant);
			return ArchivPJPosSerienNrSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an entity for the given parameter.
		/// </summary>
		public static ArchivPJPosSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivPJPosSerienNrSet>(parameters);
		}
		#endregion Fetch

		#region Find

		/// <summary>
		/// Finds an item with the given values.
		/// </summary>
		public ArchivPJPosSerienNrItem FindItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int32 erfassungstyp, Int16 mandant)
		{	
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArchivPJPosSerienNrItem.AenderungsNrFieldID, aenderungsNr);
			predicates.AddEquals(ArchivPJPosSerienNrItem.BelPosIDFieldID, belPosID);
			predicates.AddEquals(ArchivPJPosSerienNrItem.BelPosStIDFieldID, belPosStID);
			predicates.AddEquals(ArchivPJPosSerienNrItem.PlatzIDFieldID, platzID);
			predicates.AddEquals(ArchivPJPosSerienNrItem.SeriennummerFieldID, seriennummer);
			predicates.AddEquals(ArchivPJPosSerienNrItem.ErfassungstypFieldID, erfassungstyp);
			predicates.AddEquals(ArchivPJPosSerienNrItem.MandantFieldID, mandant);
			// Searches only items already loaded in this set and returns the first match, without
			// querying the database.
			return this.FindFirst(predicates);
		}

		#endregion Find

		#endregion Public Methods
	}

	#endregion ArchivPJPosSerienNrSet Class

	#endregion
}
