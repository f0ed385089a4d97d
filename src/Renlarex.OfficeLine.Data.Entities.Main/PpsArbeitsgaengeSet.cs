using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of work operation records, fetched per client company and searchable in memory
	/// after loading.
	/// </summary>
	[Serializable]
	public class PpsArbeitsgaengeSet : EntitySet<PpsArbeitsgaengeItem>
	{
		#region Constructors

		public PpsArbeitsgaengeSet() : base() { }
		#endregion

		#region Public Overridden Getter

		/// <summary>
		/// Reports the item type, not the set type, as the entity type.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsArbeitsgaengeItem); }
		}
		#endregion
	
		#region Public static Methods (Fetch, Update)

		/// <summary>
		/// Fetches EntitySet from database
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public static PpsArbeitsgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Reads committed data for every work operation of the given client company.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches EntitySet from database with parameter uncommitedSnapshot
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="uncommitedSnapshot"></param>
		/// <returns></returns>
		public static PpsArbeitsgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant only, so the set holds all operations of that client company.
			parameters.AddClauseParameter(PpsArbeitsgaengeItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches EntitySet with custom defined parameters
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		/// <returns></returns>
		public static PpsArbeitsgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Any clause in the given parameters is applied as is; no Mandant filter is added
			// here.
			return adapter.Fetch<PpsArbeitsgaengeSet>(parameters);
		}
		#endregion
		
		/// <summary>
		/// retrieves item from cache (if exists)
		/// </summary>
		/// <param name="Arbeitsgangnummer">Primary key part 1 of 2</param>
		/// <param name="Mandant">Primary key part 2 of 2</param>
		/// <returns></returns>
		public PpsArbeitsgaengeItem FindItem(String arbeitsgangnummer, Int16 mandant)
		{
			// Searches only the records already loaded into this set and never queries the
			// database, so a record stored after the fetch is not found.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(PpsArbeitsgaengeItem.ArbeitsgangnummerFieldID, arbeitsgangnummer);
			predicates.AddEquals(PpsArbeitsgaengeItem.MandantFieldID, mandant);
			// Both key parts must match; FindFirst returns the first match among the loaded
			// records.
			return base.FindFirst(predicates);
		}
	}
}
