using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
	/// Represents a single entity of the OfficeLine data model.
	/// </summary>
	[Serializable()]    
	public class TempDataContainerItem : EntityItem {

		
        #region 'Constant Definitions'

		/// <summary>
		/// Each constant is the column name under which the value is stored and queried; renaming
		/// one changes the column this entity reads and writes.
		/// </summary>
		public  const string    IdFieldID       = "Id";
		public  const string    TanFieldID       = "Tan";
		public  const string    MandantFieldID       = "Mandant";
		public  const string    DataContainerTypeFieldID       = "DataContainerType";
		public  const string    SpeicherdatumFieldID       = "Speicherdatum";
		public  const string    DataContainerFieldID       = "DataContainer";
		public  const string    TimestampFieldID       = "Timestamp";
		
        #endregion

		/// <summary>
		/// Создать объект TempDataContainerItem.
		/// </summary>
		public TempDataContainerItem() { }
        
        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The item to copy from.</param>
        public TempDataContainerItem(TempDataContainerItem source) 
           	{            
            	// Clone copies the field values of the source into this instance; no adapter is
            	// assigned here, so the copy has to be given one before it can be saved or
            	// deleted.
            	Clone(source);
        	}

        #region 'Properties'
        /// <summary>
        /// Gets the Id value.
        /// </summary>
		public int Id {
			get {
				// The getter returns a non-nullable int, so callers cannot tell an unset Id apart
				// from whatever GetInt32 yields for a missing value.
				return this.GetInt32(IdFieldID);
			}
			set {
				this[IdFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Tan value.
        /// </summary>
		public int Tan {
			get {
				return this.GetInt32(TanFieldID);
			}
			set {
				this[TanFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Mandant value.
        /// </summary>
		public short Mandant {
			get {
				// Mandant is the key the set-level Fetch filters on, so items saved with a wrong
				// Mandant will not come back when that set is fetched.
				return this.GetInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the DataContainerType value.
        /// </summary>
		public int DataContainerType {
			get {
				return this.GetInt32(DataContainerTypeFieldID);
			}
			set {
				this[DataContainerTypeFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Speicherdatum value.
        /// </summary>
		public DateTime Speicherdatum {
			get {
				return this.GetDateTime(SpeicherdatumFieldID);
			}
			set {
				this[SpeicherdatumFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the DataContainer value.
        /// </summary>
		public byte[] DataContainer {
			get {
				// The getter hands back whatever array GetBytes yields; a caller that changes it
				// may or may not change the stored value.
				return this.GetBytes(DataContainerFieldID);
			}
			set {
				this[DataContainerFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for binary item DataContainer.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] DataContainerValue {
			// Same field as DataContainer but read-only and hidden from data binding, so grids and
			// property editors do not show the binary blob.
			get {
				return this.GetBytes(DataContainerFieldID);
			}
		}
		
        /// <summary>
        /// Timestamp is hidden from binding and the property grid; it is stored like any other
        /// field and is not meant to be shown to users.
        /// </summary>
        [HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp {
			get {
				return this.GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

        #endregion

        #region 'EntityItem overrides'

        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDataContainerItem); }
        }

        #endregion 'EntityItem overrides'
        #region 'Methods'
    	
        /// <summary>
		/// Creates an instance of 'TempDataContainerItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDataContainerItem Create(IEntityAdapter adapter) {
			// Create only attaches the adapter; no fields are set and nothing is written until the
			// adapter is used to save the item.
			return new TempDataContainerItem() { Adapter = adapter };
		}   
		
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="id">The id value.</param>
		/// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDataContainerItem Fetch(IEntityAdapter adapter, int id) { 
			// The plain overload never reads uncommitted data.
			return Fetch(adapter, id, false);
		}
        		
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="id">The id value.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDataContainerItem Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Id alone, so this returns at most the single row with that key.
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
        /// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDataContainerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The cast is a direct cast, so the adapter must return this exact type or null.
			return (TempDataContainerItem) adapter.Fetch<TempDataContainerItem>(parameters);
		}        
        
		
        /// <summary>
        /// Deletes the instance of an entity of type 'TempDataContainer'.
        /// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
        public static bool Delete(IEntityAdapter adapter, int id) {
			// A fresh item with only Id set is enough for the delete, since Id is the only value
			// put into it.
			TempDataContainerItem item = new TempDataContainerItem();			
			item.Id = id;
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
        #endregion
		
        /// <summary>
        /// Intentionally empty: this entity has no child entities whose data must follow changes
        /// here.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {}

	}

    /// <summary>
    /// Represents a strong typed collection of TempDataContainerItem items.
    /// </summary>
	[Serializable()]    
	public class TempDataContainerSet : EntitySet<TempDataContainerItem> {
		
        /// <summary>
		/// Create an instance of TempDataContainerSet.
		/// </summary>
		public TempDataContainerSet() { }        
        
        #region 'EntitySet<TempDataContainerItem> overrides'
        
        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDataContainerItem); }
        }
        
        #endregion 'EntitySet<TempDataContainerItem> overrides'

        #region 'Static Methods'

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerSet'.
		/// </summary>
		/// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="mandant">The mandant entity reference.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDataContainerSet Fetch(IEntityAdapter adapter, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="mandant">The mandant entity reference.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDataContainerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" has to match MandantFieldID; if that constant changes this
			// filter no longer matches.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

        /// <summary>
		/// Fetches the instance of an entity of type 'TempDataContainerSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDataContainerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// With a QueryParameterList that has no clause parameters, no filter is added here.
			return (TempDataContainerSet) adapter.Fetch<TempDataContainerSet>(parameters);
		}
		
		#endregion 'Static Methods'
		
        #region 'Methods'

		/// <summary>
		/// Finds the item of type TempDataContainerItem in TempDataContainerSet collection based on the provided id value.
		/// </summary>
        /// <param name="id">The id value.</param>
		/// <returns>Returns the reference to the particular item, if found, otherwise returns null.</returns>
		public TempDataContainerItem FindItem(int id) {
		    // Looks in the already loaded items only, without a database round trip, and returns
		    // the first match on Id.
		    return FindFirst("Id", id);
		}
		
        #endregion

	}
}
