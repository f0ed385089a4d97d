/*
 * Holds a collection of price index items fetched through an adapter, either unfiltered or with a
 * caller-built QueryParameterList. FindItem lets callers pick one item out by its year.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.Security.Cryptography; 
	
	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	[Serializable]
	public class AnlagenPreisindexSet : EntitySet<AnlagenPreisindexItem>
	{
		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnlagenPreisindexSet()
		{
		}

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AnlagenPreisindexItem);
			}
		}

		#region Static methods

		public static AnlagenPreisindexSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static AnlagenPreisindexSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameter is added, so the query is not restricted to any Jahr.
			return Fetch(adapter, parameters);
		}

		public static AnlagenPreisindexSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AnlagenPreisindexSet>(parameters);
		}

		public AnlagenPreisindexItem FindItem(short jahr)
		{
			// Matches on Jahr alone, the same field the item's constructor, Fetch and Delete use
			// as its key.
			return FindFirst(AnlagenPreisindexItem.JahrFieldID, jahr);
		}

		#endregion
	}
}
