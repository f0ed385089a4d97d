using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of <see cref="TempPpsRessourcenpositionenItem"/> instances.
	/// </summary>
	[Serializable()]
	public class TempPpsRessourcenpositionenSet : EntitySet<TempPpsRessourcenpositionenItem>
	{
		/// <summary>
		/// Creates an instance of this class.
		/// </summary>
		public TempPpsRessourcenpositionenSet ()
		{
		}
		
		/// <summary>
		/// Gets a real type of this instance.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// The set reports its item type, not its own type, so the adapter knows which
				// entity to build for each row.
				return typeof(TempPpsRessourcenpositionenItem);
			}
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenSet Fetch(IEntityAdapter adapter,short mandant)
		{
			// Passing false means the default read does not ask for an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenSet Fetch(IEntityAdapter adapter,short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters only by Mandant, so every position of that company is loaded, across all
			// ConnID, Typ, ID and PosID values.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch (adapter, parameters);
		}
		
		/// <summary>
		/// A static factory method which creates a new instance and fills it with data specified via parameters.
		/// </summary>
		public static TempPpsRessourcenpositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsRessourcenpositionenSet>(parameters);
		}
		
		/// <summary>
		/// Finds an entity item by key values.
		/// </summary>
		public TempPpsRessourcenpositionenItem FindItem(int connID,short mandant,short typ,int iD,int posID)
		{
			// Searches only the items already loaded in this set; the store is not queried.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();
			parameters.AddEquals("ConnID", connID);
			parameters.AddEquals("Mandant", mandant);
			parameters.AddEquals("Typ", typ);
			parameters.AddEquals("ID", iD);
			parameters.AddEquals("PosID", posID);
			// Returns the first match, so if the set holds duplicate keys, only one of them is
			// found.
			return base.FindFirst(parameters);
		}
	}
}
