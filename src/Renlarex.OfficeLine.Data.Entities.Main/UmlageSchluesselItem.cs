using System;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a specific record of the UmlageSchluessel table within the database. Inherits from the <see cref="EntityItem"/> class.
	/// </summary>	
	[Serializable]
	public class UmlageSchluesselItem : EntityItem
	{
		/// <summary>
		/// Field identifiers for the UmlageSchluessel database table.
		/// </summary>
		public const string VonFieldID = "Von";
		/// <summary>
		/// The key is made of three parts: Von, SchrittID and Mandant. Each distribution key is
		/// identified by its "Von" string within a step and client.
		/// </summary>
		public const string SchrittIDFieldID = "SchrittID";
		public const string MandantFieldID = "Mandant";
		public const string BisFieldID = "Bis";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the UmlageSchluesselItem class.
		/// </summary>	
		public UmlageSchluesselItem() {}


		/// <summary>
		/// Initializes a new instance of the UmlageSchluesselItem class.
		/// </summary>		
		public UmlageSchluesselItem(System.String von, System.Int16 schrittID, System.Int16 mandant)
		{
			// Von is a string key part. A null or differing value gives a different identity in
			// Fetch, FindItem and Delete.
			this.Von = von;
			this.SchrittID = schrittID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the UmlageSchluesselItem class.
		/// </summary>
		/// <param name="source">Clones data values of a UmlageSchluesselItem instance.</param>			
		public UmlageSchluesselItem(UmlageSchluesselItem source)
		{
			// Unlike the step and log items, the clone keeps all key values. Saving the copy
			// unchanged would therefore target the same key as its source.
			base.Clone(source);
		}

		/// <summary>
		/// Gets or sets the Von property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Von (type System.String (DbType: String)).
		/// </summary>	

		public System.String Von
		{
			// Von and Bis are not nullable strings and have no separate Value accessor, unlike the
			// nullable text fields of a step.
			get { return base.GetString(VonFieldID); }
			set { base[VonFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the SchrittID property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SchrittID (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 SchrittID
		{
			// SchrittID links this key to its step. The parent step writes it through
			// UpdateConstrainedData.
			get { return base.GetInt16(SchrittIDFieldID); }
			set { base[SchrittIDFieldID] = value; }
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
		/// Gets or sets the Bis property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Bis (type System.String (DbType: String)).
		/// </summary>	

		public System.String Bis
		{
			get { return base.GetString(BisFieldID); }
			set { base[BisFieldID] = value; }
		}		
		/// <summary>
		/// Gets or sets the Timestamp property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column updtstamp (type System.Byte[] (DbType: Binary)).
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array holds the row version read from updtstamp. It must be kept unchanged
			// so the adapter can detect concurrent updates.
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the entityType property for the UmlageSchluesselItem class.
		/// </summary>									
		/// <returns>Returns the Type object of the <see cref="UmlageSchluesselItem"/>.</returns>
		public override System.Type EntityType
		{
			get {
				return typeof(UmlageSchluesselItem);
			}
		}				
		
		/// <summary>
		/// Create an instance of the UmlageSchluesselItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="von">The value of type System.String. Refers to the database column Von.</param>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A new instance of the UmlageSchluesselItem object.</returns>
		public static UmlageSchluesselItem Create(IEntityAdapter adapter, System.String von, System.Int16 schrittID, System.Int16 mandant)
		{	
			// The adapter is attached here so a later save knows which database to use. Nothing is
			// stored yet.
			return new UmlageSchluesselItem(von, schrittID, mandant){Adapter = adapter};
		}
		
		/// <summary>
		/// Fetch a specific UmlageSchluesselItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="von">The value of type System.String. Refers to the database column Von.</param>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A specific instance of the UmlageSchluesselItem object or <b>null</b> if it was not found.</returns>
		public static UmlageSchluesselItem Fetch(IEntityAdapter adapter, System.String von, System.Int16 schrittID, System.Int16 mandant)
		{					
			// Defaults to excluding uncommitted changes.
			return Fetch(adapter, von, schrittID, mandant, false);			
		}
		
		/// <summary>			
		/// Fetch a specific UmlageSchluesselItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="von">The value of type System.String. Refers to the database column Von.</param>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>A specific instance of the UmlageSchluesselItem object or <b>null</b> if it was not found.</returns>
		public static UmlageSchluesselItem Fetch(IEntityAdapter adapter, System.String von, System.Int16 schrittID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();	
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are filtered with AND. A Von that differs only in case or
			// spacing may not match, depending on the database.
			filter.AddClauseParameter(VonFieldID, von);
			filter.AddClauseParameter(SchrittIDFieldID, schrittID);
			filter.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// Use this method to get a UmlageSchluesselItem content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/> will		/// fetch the requested data.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageSchluesselItem.</returns>
		public static UmlageSchluesselItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches the filter.
			return adapter.Fetch<UmlageSchluesselItem>(parameters);			
		}
		
		/// <summary>
		/// Delete a specific UmlageSchluesselItem using the given parameters.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="von">The value of type System.String. Refers to the database column Von.</param>
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>True if deletion process succeeded.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String von, System.Int16 schrittID, System.Int16 mandant)
		{
			// The entity holds only key values and no timestamp. Deletion is purely by key.
			UmlageSchluesselItem entity = new UmlageSchluesselItem( von, schrittID, mandant);
			
			// Failure is reported as false and not as an exception.
			return adapter.TryDelete(entity).IsSucceeded;		
		}
		
		
		
		
		/// <summary>
		/// Updates the constrained data for the specified child entity item.
		/// </summary>
		/// <param name="childEntity">The to be updated child entity item.</param>		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Nothing to do here.
		}				
	}
}
