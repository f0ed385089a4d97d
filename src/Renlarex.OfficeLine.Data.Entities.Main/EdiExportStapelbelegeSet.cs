using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child set 
	// -----------------------------------------------------------------------
	#region EdiExportStapelbelegeSet
	/// <summary>
	/// Collection of EdiExportStapelbelegeItem items
	/// </summary>
	[Serializable]
	public class EdiExportStapelbelegeSet : EntitySet<EdiExportStapelbelegeItem>
	{
		/// <summary>
		/// Initiates a new EdiExportStapelbelegeSet instance
		/// </summary>
		public EdiExportStapelbelegeSet() 
		{
		}

		/// <summary>
		/// Returns the type of the contained entity item
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type to build for each fetched row.
			get { return typeof(EdiExportStapelbelegeItem); }
		}

		#region Static Methods for creating and fetching EdiExportStapelbelegeSet instances

		/// <summary>
		/// Fetches EdiExportStapelbelegeSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>Fetched EdiExportStapelbelegeSet set</returns>
		public static EdiExportStapelbelegeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every batch document of the Mandant, across all batches.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches EdiExportStapelbelegeSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelbelegeSet set</returns>
		public static EdiExportStapelbelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant alone filters here, so documents of all batches of the company come back
			// together.
			parameters.AddClauseParameter(EdiExportStapelbelegeItem.MandantFieldID, mandant);
			return EdiExportStapelbelegeSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches EdiExportStapelbelegeSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelbelegeSet set</returns>
		public static EdiExportStapelbelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every Fetch overload ends here; a fresh parameter list per call keeps clauses from
			// leaking between queries.
			return adapter.Fetch<EdiExportStapelbelegeSet>(parameters);
		}

		/// <summary>
		/// Finds a item by its key fields from the item set or from the database
		/// </summary>
		/// <param name="belID">Value for the BelID field</param>
		/// <param name="stapelID">Value for the StapelID field</param>
		/// <param name="mandant">Value for the Mandant field</param>
		/// <returns>First matched item or null</returns>
		public EdiExportStapelbelegeItem FindItem(int belID, int stapelID, short mandant)
		{
			// All three key fields must match; BelID alone is not unique across batches.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EdiExportStapelbelegeItem.BelIDFieldID, belID);
			predicates.AddEquals(EdiExportStapelbelegeItem.StapelIDFieldID, stapelID);
			predicates.AddEquals(EdiExportStapelbelegeItem.MandantFieldID, mandant);
			return FindFirst(predicates);
		}
        /// <summary>
        /// Fetches EdiExportStapelbelegeSet items from the database
        /// </summary>
        /// <param name="adapter">EntityAdapter for data access</param>
        /// <param name="stapelID">StapelID</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
        /// <returns>Fetched EdiExportStapelbelegeSet set</returns>
        public static EdiExportStapelbelegeSet Fetch(IEntityAdapter adapter, int stapelID, short mandant, bool uncommittedSnapshot)
        {
            // Used by EdiExportStapelItem to load the documents of one batch; StapelID and Mandant
            // must both be given because StapelId is unique only within a Mandant.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(EdiExportStapelbelegeItem.StapelIDFieldID, stapelID);
            parameters.AddClauseParameter(EdiExportStapelbelegeItem.MandantFieldID, mandant);
            return EdiExportStapelbelegeSet.Fetch(adapter, parameters);
        }
        #endregion
    }
	#endregion
}
