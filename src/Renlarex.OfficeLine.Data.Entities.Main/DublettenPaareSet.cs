using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	// -----------------------------------------------------------------------
	//	Child set 
	// -----------------------------------------------------------------------
	#region DublettenPaareSet
	/// <summary>
	/// Collection of DublettenPaareItem items
	/// </summary>
	[Serializable]
	public class DublettenPaareSet : EntitySet<DublettenPaareItem>
	{
		/// <summary>
		/// Initiates a new DublettenPaareSet instance
		/// </summary>
		public DublettenPaareSet() 
		{
		}

		/// <summary>
		/// Returns the type of the contained entity item
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type to build for each fetched row.
			get { return typeof(DublettenPaareItem); }
		}

		#region Static Methods for creating and fetching DublettenPaareSet instances

		/// <summary>
		/// Fetches DublettenPaareSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>Fetched DublettenPaareSet set</returns>
		public static DublettenPaareSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Lists every duplicate pair of one Mandant with a normal read; an empty set means no
			// pairs, not an error.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches DublettenPaareSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Is uncommitted snapshot transaction level to be used</param>
		/// <returns>Fetched DublettenPaareSet set</returns>
		public static DublettenPaareSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so the whole company's pairs are loaded at once.
			parameters.AddClauseParameter(DublettenPaareItem.MandantFieldID, mandant);
			return DublettenPaareSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches DublettenPaareSet items from the database
		/// </summary>
		/// <param name="adapter">EntityAdapter for data access</param>
		/// <param name="parameters">Query clauses for fetch operation</param>
		/// <returns>Fetched DublettenPaareSet set</returns>
		public static DublettenPaareSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<DublettenPaareSet>(parameters);
		}

		/// <summary>
		/// Finds a item by its key fields from the item set or from the database
		/// </summary>
		/// <param name="adresse1">Value for the Adresse1 field</param>
		/// <param name="adresse2">Value for the Adresse2 field</param>
		/// <param name="mandant">Value for the Mandant field</param>
		/// <returns>First matched item or null</returns>
		public DublettenPaareItem FindItem(int adresse1, int adresse2, short mandant)
		{
			// The search matches on all three key fields, so a pair stored as (2,1) is not found
			// when asked for (1,2).
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(DublettenPaareItem.Adresse1FieldID, adresse1);
			predicates.AddEquals(DublettenPaareItem.Adresse2FieldID, adresse2);
			predicates.AddEquals(DublettenPaareItem.MandantFieldID, mandant);
			// FindFirst returns null when nothing matches; with the full key at most one item
			// should match.
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
