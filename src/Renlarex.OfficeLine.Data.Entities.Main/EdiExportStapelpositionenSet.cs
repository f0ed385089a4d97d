using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child set 
	// -----------------------------------------------------------------------
	#region EdiExportStapelpositionenSet
	/// <summary>
	/// Collection of EdiExportStapelpositionenItem items
	/// </summary>
	[Serializable]
	public class EdiExportStapelpositionenSet : EntitySet<EdiExportStapelpositionenItem>
	{
		/// <summary>
		/// Initiates a new EdiExportStapelpositionenSet instance
		/// </summary>
		public EdiExportStapelpositionenSet() 
		{
		}

		/// <summary>
		/// Returns the type of the contained entity item
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type to build for each fetched row.
			get { return typeof(EdiExportStapelpositionenItem); }
		}

		#region Static Methods for creating and fetching EdiExportStapelpositionenSet instances

		/// <summary>
		/// Fetches EdiExportStapelpositionenSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>Fetched EdiExportStapelpositionenSet set</returns>
		public static EdiExportStapelpositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every position of the Mandant across all batches, which can be many rows.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches EdiExportStapelpositionenSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelpositionenSet set</returns>
		public static EdiExportStapelpositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter, so positions of every batch come back together.
			parameters.AddClauseParameter(EdiExportStapelpositionenItem.MandantFieldID, mandant);
			return EdiExportStapelpositionenSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches EdiExportStapelpositionenSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelpositionenSet set</returns>
		public static EdiExportStapelpositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiExportStapelpositionenSet>(parameters);
		}

		/// <summary>
		/// Finds a item by its key fields from the item set or from the database
		/// </summary>
		/// <param name="feld">Value for the Feld field</param>
		/// <param name="satzart">Value for the Satzart field</param>
		/// <param name="kennung">Value for the Kennung field</param>
		/// <param name="typ">Value for the Typ field</param>
		/// <param name="stapelID">Value for the StapelID field</param>
		/// <param name="mandant">Value for the Mandant field</param>
		/// <returns>First matched item or null</returns>
		public EdiExportStapelpositionenItem FindItem(short feld, string satzart, string kennung, string typ, int stapelID, short mandant)
		{
			// All six key fields must match; leaving one out could return a value of a different
			// record type or field.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EdiExportStapelpositionenItem.FeldFieldID, feld);
			predicates.AddEquals(EdiExportStapelpositionenItem.SatzartFieldID, satzart);
			predicates.AddEquals(EdiExportStapelpositionenItem.KennungFieldID, kennung);
			predicates.AddEquals(EdiExportStapelpositionenItem.TypFieldID, typ);
			predicates.AddEquals(EdiExportStapelpositionenItem.StapelIDFieldID, stapelID);
			predicates.AddEquals(EdiExportStapelpositionenItem.MandantFieldID, mandant);
			// Returns null when no item matches.
			return FindFirst(predicates);
		}
        /// <summary>
        /// Fetches EdiExportStapelpositionenSet items from the database
        /// </summary>
        /// <param name="adapter">EntityAdapter for data access</param>
        /// <param name="stapelID">StapelID</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
        /// <returns>Fetched EdiExportStapelpositionenSet set</returns>
        public static EdiExportStapelpositionenSet Fetch(IEntityAdapter adapter, int stapelID, short mandant, bool uncommittedSnapshot)
        {
            // Used by EdiExportStapelItem to load the positions of one batch; StapelID and Mandant
            // must both be given.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(EdiExportStapelpositionenItem.StapelIDFieldID, stapelID);
            parameters.AddClauseParameter(EdiExportStapelpositionenItem.MandantFieldID, mandant);
            return EdiExportStapelpositionenSet.Fetch(adapter, parameters);
        }
        #endregion
    }
	#endregion
}
