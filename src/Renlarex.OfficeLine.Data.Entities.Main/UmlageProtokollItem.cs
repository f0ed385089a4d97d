using System;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a specific record of the UmlageProtokoll table within the database. Inherits from the <see cref="EntityItem"/> class and owns collections of its child table:
	///  RelatedUmlageProtokollDetail
	/// </summary>	
	[Serializable]
	public class UmlageProtokollItem : EntityItem
	{
		/// <summary>
		/// Field identifiers for the UmlageProtokoll database table.
		/// </summary>
		public const string ProtIDFieldID = "ProtID";
		/// <summary>
		/// These strings are the keys used by the base indexer and the query filters. Renaming one
		/// breaks every lookup that uses it.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string PlanIDFieldID = "PlanID";
		public const string PeriodeVonFieldID = "PeriodeVon";
		public const string PeriodeBisFieldID = "PeriodeBis";
		public const string SchluesselVonFieldID = "SchluesselVon";
		public const string SchluesselBisFieldID = "SchluesselBis";
		public const string BelastungAufFieldID = "BelastungAuf";
		/// <summary>
		/// The run date is a plain DateTime, so an unset value reads back as the base getter's
		/// default and not as null.
		/// </summary>
		public const string DurchgefuehrtAmFieldID = "DurchgefuehrtAm";
		/// <summary>
		/// The constant is "Journal" even though the column is described as SoctJournal. Mapping
		/// from field ID to column is left to the adapter.
		/// </summary>
		public const string JournalFieldID = "Journal";
		public const string DatenartFieldID = "Datenart";
		public const string DatenartSchluesselFieldID = "DatenartSchluessel";
		public const string JournalAltFieldID = "JournalAlt";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the UmlageProtokollItem class.
		/// </summary>	
		public UmlageProtokollItem() {}


		/// <summary>
		/// Initializes a new instance of the UmlageProtokollItem class.
		/// </summary>		
		public UmlageProtokollItem(System.Int16 protID, System.Int16 mandant)
		{
			// ProtID and Mandant make up the key. Delete and the child fetch build their filters
			// from exactly these two values.
			this.ProtID = protID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the UmlageProtokollItem class.
		/// </summary>
		/// <param name="source">Clones data values of a UmlageProtokollItem instance.</param>			
		public UmlageProtokollItem(UmlageProtokollItem source)
		{
			// The key is reset after cloning so the copy does not point at the same log row as its
			// source. Mandant and the other values carry over unchanged.
			base.Clone(source);
			// Zero marks the copy as not yet numbered. Whatever value it ends up with is left to
			// the adapter when saving.
			this.ProtID = 0;
		}

		/// <summary>
		/// Gets or sets the ProtID property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column ProtID (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 ProtID
		{
			get { return base.GetInt16(ProtIDFieldID); }
			set { base[ProtIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Mandant property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Mandant (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the PlanID property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PlanID (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 PlanID
		{
			get { return base.GetInt16(PlanIDFieldID); }
			set { base[PlanIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the PeriodeVon property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PeriodeVon (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 PeriodeVon
		{
			get { return base.GetInt32(PeriodeVonFieldID); }
			set { base[PeriodeVonFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the PeriodeBis property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PeriodeBis (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 PeriodeBis
		{
			get { return base.GetInt32(PeriodeBisFieldID); }
			set { base[PeriodeBisFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the SchluesselVon property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SchluesselVon (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 SchluesselVon
		{
			get { return base.GetInt32(SchluesselVonFieldID); }
			set { base[SchluesselVonFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the SchluesselBis property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SchluesselBis (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 SchluesselBis
		{
			get { return base.GetInt32(SchluesselBisFieldID); }
			set { base[SchluesselBisFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the BelastungAuf property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column BelastungAuf (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 BelastungAuf
		{
			get { return base.GetInt16(BelastungAufFieldID); }
			set { base[BelastungAufFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the DurchgefuehrtAm property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column DurchgefuehrtAm (type System.DateTime (DbType: DateTime)).
		/// </summary>	

		public System.DateTime DurchgefuehrtAm
		{
			get { return base.GetDateTime(DurchgefuehrtAmFieldID); }
			set { base[DurchgefuehrtAmFieldID] = value; }
		}		
		/// <summary>
		/// Gets or sets the Journal property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SoctJournal (type System.Int32 (DbType: Int32)).
		/// </summary>	
		public System.Int32? Journal
		{
			// Null means no journal is linked. Use this property, not JournalValue, whenever null
			// has to be told apart from a real number.
			get { return base.GetNullableInt32(JournalFieldID); }
			set { base[JournalFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Journal"/> !
		/// Gets the Journal property, returns a value of <see cref="System.Int32.MinValue">System.Int32.MinValue</see> if Journal is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 JournalValue
		{
			// Reads the same field without the nullable wrapper, so a null journal comes back as
			// Int32.MinValue. Callers must not treat that value as a real journal number.
			get { return base.GetInt32(JournalFieldID); }
		}
		/// <summary>
		/// Gets or sets the Datenart property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Datenart (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 Datenart
		{
			get { return base.GetInt32(DatenartFieldID); }
			set { base[DatenartFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the DatenartSchluessel property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column DatenartSchluessel (type System.Int32 (DbType: Int32)).
		/// </summary>	

		public System.Int32 DatenartSchluessel
		{
			get { return base.GetInt32(DatenartSchluesselFieldID); }
			set { base[DatenartSchluesselFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the JournalAlt property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SoctJournalalt (type System.Int16 (DbType: Int16)).
		/// </summary>	
		public System.Int16? JournalAlt
		{
			// Unlike Journal, this field is an Int16. Keep the two types apart when copying one
			// value into the other.
			get { return base.GetNullableInt16(JournalAltFieldID); }
			set { base[JournalAltFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="JournalAlt"/> !
		/// Gets the JournalAlt property, returns a value of <see cref="System.Int16.MinValue">System.Int16.MinValue</see> if JournalAlt is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 JournalAltValue
		{
			// A null JournalAlt comes back as Int16.MinValue here, not as null.
			get { return base.GetInt16(JournalAltFieldID); }
		}
		/// <summary>
		/// Gets or sets the Timestamp property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column updtstamp (type System.Byte[] (DbType: Binary)).
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array from updtstamp is kept as it was read so the adapter can compare it
			// when the row is written back. Do not set it by hand.
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the entityType property for the UmlageProtokollItem class.
		/// </summary>									
		/// <returns>Returns the Type object of the <see cref="UmlageProtokollItem"/>.</returns>
		public override System.Type EntityType
		{
			get {
				return typeof(UmlageProtokollItem);
			}
		}				
		
		/// <summary>
		/// Gets the RelatedUmlageProtokollDetail collection for the UmlageProtokollItem class. This Collection will be populated at the first access.
		/// </summary>
		[TypeContained(typeof(UmlageProtokollDetailItem))]
		public UmlageProtokollDetailSet RelatedUmlageProtokollDetail
		{
			get {
				// The child set is cached in the container under a fixed name. Every later access
				// returns the same instance, including any unsaved changes made to it.
				UmlageProtokollDetailSet childSet = this.Container.GetChild("RelatedUmlageProtokollDetail") as UmlageProtokollDetailSet;	
			
				// The load runs only when nothing is cached yet. Once cached, the set is never
				// refreshed from the database for the life of this item.
				if (childSet == null)
				{				
					// A new item gets an empty set without a database round trip. A loaded item
					// gets its detail lines fetched by ProtID and Mandant.
					childSet = GetRelatedUmlageProtokollDetail();										
					
					// Parent is set before the set is registered, so details added later can be
					// linked back to this log through UpdateConstrainedData.
					childSet.Parent = this;										
					// The string key must match the one used in GetChild above. If the two differ,
					// the cache is missed and the data is fetched again on every access.
					this.Container.AddChild("RelatedUmlageProtokollDetail", childSet);
				}		
		
				//Return the collection.		
				return childSet;
			}
		}		

		/// <summary>
		/// Create an instance of the UmlageProtokollItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A new instance of the UmlageProtokollItem object.</returns>
		public static UmlageProtokollItem Create(IEntityAdapter adapter, System.Int16 protID, System.Int16 mandant)
		{	
			// Only the key fields and the adapter are set here. Nothing is written to the database
			// until the item is saved through the adapter.
			return new UmlageProtokollItem(protID, mandant){Adapter = adapter};
		}
		
		/// <summary>
		/// Fetch a specific UmlageProtokollItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A specific instance of the UmlageProtokollItem object or <b>null</b> if it was not found.</returns>
		public static UmlageProtokollItem Fetch(IEntityAdapter adapter, System.Int16 protID, System.Int16 mandant)
		{					
			// Defaults to excluding uncommitted changes from the snapshot.
			return Fetch(adapter, protID, mandant, false);			
		}
		
		/// <summary>			
		/// Fetch a specific UmlageProtokollItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>A specific instance of the UmlageProtokollItem object or <b>null</b> if it was not found.</returns>
		public static UmlageProtokollItem Fetch(IEntityAdapter adapter, System.Int16 protID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();	
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are required. Leaving out Mandant could match a log with the same
			// ProtID that belongs to another client.
			filter.AddClauseParameter(ProtIDFieldID, protID);
			filter.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// Use this method to get a UmlageProtokollItem content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/> will		/// fetch the requested data.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageProtokollItem.</returns>
		public static UmlageProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Per the documented return, this is null when no row matches the filter.
			return adapter.Fetch<UmlageProtokollItem>(parameters);			
		}
		
		/// <summary>
		/// Delete a specific UmlageProtokollItem using the given parameters.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="protID">The value of type System.Int16. Refers to the database column ProtID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>True if deletion process succeeded.</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int16 protID, System.Int16 mandant)
		{
			// Builds a bare item that holds only the key and no timestamp. The adapter deletes by
			// key without loading the row first.
			UmlageProtokollItem entity = new UmlageProtokollItem( protID, mandant);
			
			// A failure is turned into false and not thrown. Callers must check the result to know
			// whether a row was actually removed.
			return adapter.TryDelete(entity).IsSucceeded;		
		}
		
		
	
		/// <summary>
		/// Get the RelatedUmlageProtokollDetail collection for the UmlageProtokollItem class.
		/// </summary>	
		/// <returns>RelatedUmlageProtokollDetail child collection.</returns>	
		public UmlageProtokollDetailSet GetRelatedUmlageProtokollDetail()
		{
			// A new log has no rows stored yet, so querying would be pointless. The empty set
			// returned here still takes details added in memory.
			if (this.State == EntityDataState.New)
				return new UmlageProtokollDetailSet();

			// This always reads committed data only, whatever snapshot setting loaded the parent.
			return UmlageProtokollDetailSet.Fetch(this.Adapter, this.ProtID, this.Mandant, false);
		}		
		
		/// <summary>
		/// Updates the constrained data for the specified child entity item.
		/// </summary>
		/// <param name="childEntity">The to be updated child entity item.</param>		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies the parent's key onto the detail so the foreign key stays correct, for
			// example after the parent's ProtID is assigned or changed.
			if (childEntity is UmlageProtokollDetailItem)
			{	
				// The detail is given the same ProtID and Mandant as this log, which are exactly
				// the columns the child fetch filters on.
				UmlageProtokollDetailItem child = (UmlageProtokollDetailItem) childEntity;								 	
				child.ProtID = this.ProtID;
				child.Mandant = this.Mandant;
				// Any other child type passes through unchanged.
				return;
			}			
		}				
	}
}
