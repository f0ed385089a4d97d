using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Entity set 
	// -----------------------------------------------------------------------
	#region EdiExportStapelSet
	/// <summary>
	/// Collection of EdiExportStapelItem items
	/// </summary>
	[Serializable]
	public class EdiExportStapelSet : EntitySet<EdiExportStapelItem>
	{
		/// <summary>
		/// Initiates a new EdiExportStapelSet instance
		/// </summary>
		public EdiExportStapelSet() 
		{
		}

		/// <summary>
		/// Returns the type of the contained entity item
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type to build for each fetched row.
			get { return typeof(EdiExportStapelItem); }
		}

		#region Static Methods for creating and fetching EdiExportStapelSet instances

		/// <summary>
		/// Fetches EdiExportStapelSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>Fetched EdiExportStapelSet set</returns>
		public static EdiExportStapelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every export batch of the Mandant with a normal read; child sets are not
			// loaded until accessed.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches EdiExportStapelSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched EdiExportStapelSet set</returns>
		public static EdiExportStapelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so all batches of the company come back at once.
			parameters.AddClauseParameter(EdiExportStapelItem.MandantFieldID, mandant);
			return EdiExportStapelSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches EdiExportStapelSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched EdiExportStapelSet set</returns>
		public static EdiExportStapelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiExportStapelSet>(parameters);
		}

		/// <summary>
		/// Finds a item by its key fields from the item set or from the database
		/// </summary>
		/// <param name="stapelId">Value for the StapelId field</param>
		/// <param name="mandant">Value for the Mandant field</param>
		/// <returns>First matched item or null</returns>
		public EdiExportStapelItem FindItem(int stapelId, short mandant)
		{
			// Both fields are needed because StapelId alone is unique only within one Mandant.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(EdiExportStapelItem.StapelIdFieldID, stapelId);
			predicates.AddEquals(EdiExportStapelItem.MandantFieldID, mandant);
			// Returns null when no batch matches.
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
