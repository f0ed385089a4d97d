/*
 * Maps one row of the LagerplatzbuchungenJobs table to a typed entity keyed by Job plus Mandant,
 * using the same field-constant, nullable-property and hidden Value-companion pattern as the
 * booking entity. Static Create, Fetch and Delete build the composite key and pass the work to an
 * IEntityAdapter. It declares no child sets, and its UpdateConstrainedData override writes
 * nothing.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    

    
    //<summary>
	//LagerplatzbuchungenJobsItem.
	//<para>
	//Tabelle: LagerplatzbuchungenJobs
	//</para>
	//</summary>

	[Serializable()]
	public class LagerplatzbuchungenJobsItem : EntityItem
	{
		#region Constants
        /// <summary>
        /// Field names for indexer access and Fetch clauses; Job and Mandant form the key.
        /// </summary>
        public const string JobFieldID = "Job";
        public const string MandantFieldID = "Mandant";
        public const string ErfassungsdatumFieldID = "Erfassungsdatum";
        public const string BenutzerFieldID = "Benutzer";
        public const string StandardtextFieldID = "Standardtext";
        public const string MemoFieldID = "Memo";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public LagerplatzbuchungenJobsItem() : base()
		{
		}

		/// <summary>
		/// Sets only the composite key; Create and Delete use it, Delete without attaching an
		/// adapter.
		/// </summary>
		public LagerplatzbuchungenJobsItem(int job, short mandant) : base()
		{
			this.Job = job;
			this.Mandant = mandant;		
		}
		/// <summary>
		/// Copies every field from source and then sets Job to 0, so the copy keeps Mandant,
		/// Benutzer, the texts and the date but not the source's job number. Example: copying job 7
		/// of Mandant 1 yields Job 0 and Mandant 1.
		/// </summary>
		public LagerplatzbuchungenJobsItem(LagerplatzbuchungenJobsItem source) : base()
		{
			Clone(source);
			Job = 0;
		}
		#endregion

        #region public properties
		/// <summary>
		/// Type of the entity.
		/// </summary>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenJobsItem);
			}
		}
		#endregion

        #region Fields Properties
        /// <summary>
        /// Key part read through GetInt32; unlike LagerplatzbuchungenItem.Job it is not nullable
        /// here.
        /// </summary>
        public int Job
        {
            get
            {
            	return GetInt32(JobFieldID);
            }
            set
            {
            	this[JobFieldID] = value;
            }
        }
        
        public short Mandant
        {
            get
            {
            	return GetInt16(MandantFieldID);
            }
            set
            {
            	this[MandantFieldID] = value;
            }
        }
        
        /// <summary>
        /// Nullable date; ErfassungsdatumValue reads the same field through GetDateTime for callers
        /// that want a plain DateTime.
        /// </summary>
        public DateTime? Erfassungsdatum
        {
            get
            {
            	return GetNullableDateTime(ErfassungsdatumFieldID);
            }
            set
            {
            	this[ErfassungsdatumFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public DateTime ErfassungsdatumValue
        {
            get
            {
            	return GetDateTime(ErfassungsdatumFieldID);
            }
        }
        
        public String Benutzer
        {
            get
            {
            	return GetNullableString(BenutzerFieldID);
            }
            set
            {
            	this[BenutzerFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String BenutzerValue
        {
            get
            {
            	return GetString(BenutzerFieldID);
            }
        }
        
        public String Standardtext
        {
            get
            {
            	return GetNullableString(StandardtextFieldID);
            }
            set
            {
            	this[StandardtextFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String StandardtextValue
        {
            get
            {
            	return GetString(StandardtextFieldID);
            }
        }
        
        public String Memo
        {
            get
            {
            	return GetNullableString(MemoFieldID);
            }
            set
            {
            	this[MemoFieldID] = value;
            }
        }
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String MemoValue
        {
            get
            {
            	return GetString(MemoFieldID);
            }
        }
        
        /// <summary>
        /// Raw bytes through GetBytes with no nullable or Value variant, hidden from binding and
        /// property browsers.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
            	return GetBytes(TimestampFieldID);
            }
            set
            {
            	this[TimestampFieldID] = value;
            }
        }
        
		#endregion

	
		#region static Methods
        /// <summary>
		/// Created a new instance
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="job">Job</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsItem Create(IEntityAdapter adapter, int job, short mandant)
        {            
            // In-memory only: sets the key and adapter, leaves all other fields unset and touches
            // no stored data.
            return new LagerplatzbuchungenJobsItem(job, mandant) { Adapter = adapter };
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="job">Job</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsItem Fetch(IEntityAdapter adapter, int job, short mandant)
        {
            // Passes false for uncommittedSnapshot, so this overload reads committed data only.
            return Fetch(adapter, job, mandant, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="job">Job</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsItem Fetch(IEntityAdapter adapter, int job, short mandant, bool uncommittedSnapshot)
        {
            // Matches Job and Mandant together, using the same constants as the properties.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(JobFieldID, job);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All Fetch overloads end here; the adapter decides what a missing row yields.
            return adapter.Fetch<LagerplatzbuchungenJobsItem>(parameters);
        }
        /// <summary>
        /// Deletes a number of records.
        /// </summary>
        /// <param name="adapter">Adapter used to delete the records</param>		
		/// <param name="job">Job</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>false if no record could be found to delete</returns>
        public static bool Delete(IEntityAdapter adapter, int job, short mandant)
        {
            // Only the key fields are set and no adapter is attached to this item; the result of
            // TryDelete is reduced to IsSucceeded.
            var item = new LagerplatzbuchungenJobsItem(job, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }
		#endregion

        #region Data relation handling
        /// <summary>
        /// Writes nothing: this class declares no child sets, unlike the booking entity whose
        /// override copies its key onto children.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }      
        #endregion
    }    
}
