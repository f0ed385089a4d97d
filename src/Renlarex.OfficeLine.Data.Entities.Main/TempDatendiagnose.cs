using System;
using System.ComponentModel;
using System.Data;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
	/// Represents a single entity of the OfficeLine data model.
	/// </summary>
	[Serializable()]    
	public class TempDatendiagnoseItem : EntityItem {

		
        #region 'Constant Definitions'

		/// <summary>
		/// This entity's key spans ID, Pass, FehlerID and Mandant; all four are used together for
		/// fetch, delete and find.
		/// </summary>
		public  const string    IDFieldID       = "ID";
		public  const string    PassFieldID       = "Pass";
		public  const string    FehlerIDFieldID       = "FehlerID";
		public  const string    MandantFieldID       = "Mandant";
		public  const string    PassBezeichnungFieldID       = "PassBezeichnung";
		public  const string    BereichBezeichnungFieldID       = "BereichBezeichnung";
		public  const string    FehlerBezeichnungFieldID       = "FehlerBezeichnung";
		public  const string    FehlerFieldID       = "Fehler";
		public  const string    TimestampFieldID       = "Timestamp";
		
        #endregion

		/// <summary>
		/// Создать объект TempDatendiagnoseItem.
		/// </summary>
		public TempDatendiagnoseItem() { }
        
        /// <summary>
        /// Initializes a new instance of TempDatendiagnoseItem class.
        /// </summary>
        /// <param name="pass">The value for Pass field in new entity.</param>
        /// <param name="fehlerID">The value for FehlerID field in new entity.</param>
        /// <param name="mandant">The value for Mandant field in new entity.</param>
        public TempDatendiagnoseItem(short pass, short fehlerID, short mandant) {
            
            // The three key parts besides ID are set here; ID must still be assigned before the
            // item can be addressed by its full key.
            Pass = pass;
            FehlerID = fehlerID;
            Mandant = mandant;
        }
        
        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The item to copy from.</param>
        public TempDatendiagnoseItem(TempDatendiagnoseItem source) 
           	{            
            	Clone(source);
        	}

        #region 'Properties'
        /// <summary>
        /// Gets the ID value.
        /// </summary>
		public int ID {
			get {
				return this.GetInt32(IDFieldID);
			}
			set {
				this[IDFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Pass value.
        /// </summary>
		public short Pass {
			get {
				return this.GetInt16(PassFieldID);
			}
			set {
				this[PassFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the FehlerID value.
        /// </summary>
		public short FehlerID {
			get {
				return this.GetInt16(FehlerIDFieldID);
			}
			set {
				this[FehlerIDFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the Mandant value.
        /// </summary>
		public short Mandant {
			get {
				return this.GetInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}

        /// <summary>
        /// Gets the PassBezeichnung value.
        /// </summary>
		public string PassBezeichnung {
			get {
				// The nullable getter keeps a missing description distinct from an empty one; the
				// Value variant below does not.
				return this.GetNullableString(PassBezeichnungFieldID);
			}
			set {
				this[PassBezeichnungFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item PassBezeichnung.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PassBezeichnungValue {
			get {
				// Hidden from binding; GetString is used here in place of the GetNullableString of
				// the bound property.
				return this.GetString(PassBezeichnungFieldID);
			}
		}

        /// <summary>
        /// Gets the BereichBezeichnung value.
        /// </summary>
		public string BereichBezeichnung {
			get {
				return this.GetNullableString(BereichBezeichnungFieldID);
			}
			set {
				this[BereichBezeichnungFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item BereichBezeichnung.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BereichBezeichnungValue {
			get {
				return this.GetString(BereichBezeichnungFieldID);
			}
		}

        /// <summary>
        /// Gets the FehlerBezeichnung value.
        /// </summary>
		public string FehlerBezeichnung {
			get {
				return this.GetNullableString(FehlerBezeichnungFieldID);
			}
			set {
				this[FehlerBezeichnungFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for string item FehlerBezeichnung.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FehlerBezeichnungValue {
			get {
				return this.GetString(FehlerBezeichnungFieldID);
			}
		}

        /// <summary>
        /// Gets the Fehler value.
        /// </summary>
		public short? Fehler {
			get {
				// Fehler may be null; FehlerValue below reads the same field as a plain short.
				return this.GetNullableInt16(FehlerFieldID);
			}
			set {
				this[FehlerFieldID] = value;
			}
		}
		
        /// <summary>
        /// Gets the field getter for short integer item Fehler.
        /// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short FehlerValue {
			get {
				return this.GetInt16(FehlerFieldID);
			}
		}
		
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
            get { return typeof(TempDatendiagnoseItem); }
        }

        #endregion 'EntityItem overrides'
        #region 'Methods'
    	
        /// <summary>
		/// Creates an instance of 'TempDatendiagnoseItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
        /// <param name="pass">The value for Pass field in new entity.</param>
        /// <param name="fehlerID">The value for FehlerID field in new entity.</param>
        /// <param name="mandant">The value for Mandant field in new entity.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatendiagnoseItem Create(IEntityAdapter adapter, short pass, short fehlerID, short mandant) {
			// Create sets three of the four key parts; ID stays unset until assigned.
			return new TempDatendiagnoseItem(pass, fehlerID, mandant) { Adapter = adapter };
		}   
		
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="iD">The id value.</param>
        /// <param name="pass">The value for Pass field in new entity.</param>
        /// <param name="fehlerID">The value for FehlerID field in new entity.</param>
        /// <param name="mandant">The value for Mandant field in new entity.</param>
		/// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDatendiagnoseItem Fetch(IEntityAdapter adapter, int iD, short pass, short fehlerID, short mandant) { 
			// The plain overload never reads uncommitted data.
			return Fetch(adapter, iD, pass, fehlerID, mandant, false);
		}
        		
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="iD">The id value.</param>
        /// <param name="pass">The value for Pass field in new entity.</param>
        /// <param name="fehlerID">The value for FehlerID field in new entity.</param>
        /// <param name="mandant">The value for Mandant field in new entity.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDatendiagnoseItem Fetch(IEntityAdapter adapter, int iD, short pass, short fehlerID, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts go into the clause, so a mismatch in any of them makes the fetch
			// return null.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(PassFieldID, pass);
			parameters.AddClauseParameter(FehlerIDFieldID, fehlerID);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}
        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseItem'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
        /// <returns>Returns the new entity or null, if the item is not found.</returns>
		public static TempDatendiagnoseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return (TempDatendiagnoseItem) adapter.Fetch<TempDatendiagnoseItem>(parameters);
		}        
        
		
        /// <summary>
        /// Deletes the instance of an entity of type 'TempDatendiagnose'.
        /// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="iD">The id value.</param>
        /// <param name="pass">The value for Pass field in new entity.</param>
        /// <param name="fehlerID">The value for FehlerID field in new entity.</param>
        /// <param name="mandant">The value for Mandant field in new entity.</param>
        public static bool Delete(IEntityAdapter adapter, int iD, short pass, short fehlerID, short mandant) {
			// The constructor sets Pass, FehlerID and Mandant, and ID is added next, so the item
			// carries the full key needed to delete one row.
			TempDatendiagnoseItem item = new TempDatendiagnoseItem(pass, fehlerID, mandant);			
			item.ID = iD;			
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
        #endregion
		
        /// <summary>
        /// Intentionally empty: no child entities depend on this one.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {}

	}

    /// <summary>
    /// Represents a strong typed collection of TempDatendiagnoseItem items.
    /// </summary>
	[Serializable()]    
	public class TempDatendiagnoseSet : EntitySet<TempDatendiagnoseItem> {
		
        /// <summary>
		/// Create an instance of TempDatendiagnoseSet.
		/// </summary>
		public TempDatendiagnoseSet() { }        
        
        #region 'EntitySet<TempDatendiagnoseItem> overrides'
        
        /// <summary>
        /// Gets the type of this entity instance.
        /// </summary>
        public override Type EntityType {
            get { return typeof(TempDatendiagnoseItem); }
        }
        
        #endregion 'EntitySet<TempDatendiagnoseItem> overrides'

        #region 'Static Methods'

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseSet'.
		/// </summary>
		/// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="mandant">The mandant entity reference.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatendiagnoseSet Fetch(IEntityAdapter adapter, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="mandant">The mandant entity reference.</param>
		/// <param name="uncommittedSnapshot">The flag determining whether the data read should allow to see uncommitted data.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatendiagnoseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" has to match MandantFieldID; renaming the constant alone would
			// leave this filter on the old column.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

        /// <summary>
		/// Fetches the instance of an entity of type 'TempDatendiagnoseSet'.
		/// </summary>
        /// <param name="adapter">The adapter, which will be a hosted in a new object.</param>
		/// <param name="parameters">The parameter set to use (load) the item.</param>
		/// <returns>Returns the new entity.</returns>
		public static TempDatendiagnoseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return (TempDatendiagnoseSet) adapter.Fetch<TempDatendiagnoseSet>(parameters);
		}
		
		#endregion 'Static Methods'
		
        #region 'Methods'

		/// <summary>
		/// Finds the item of type TempDatendiagnoseItem in TempDatendiagnoseSet collection based on the provided id value.
		/// </summary>
        /// <param name="iD">The id value.</param>
        /// <param name="pass">The pass value.</param>
        /// <param name="fehlerID">The fehlerID value.</param>
        /// <param name="mandant">The mandant value.</param>
		/// <returns>Returns the reference to the particular item, if found, otherwise returns null.</returns>
		public TempDatendiagnoseItem FindItem(int iD, short pass, short fehlerID, short mandant) {
            // All four key parts are compared by equality; with fewer parts several rows could
            // match and only the first would be returned.
            PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ID", iD);
			predicate.AddEquals("Pass", pass);
			predicate.AddEquals("FehlerID", fehlerID);
			predicate.AddEquals("Mandant", mandant);
		    return FindFirst(predicate);
		}
		
        #endregion

	}
}
