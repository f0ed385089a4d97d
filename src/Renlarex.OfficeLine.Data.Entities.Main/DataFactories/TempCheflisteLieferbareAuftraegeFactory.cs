using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempCheflisteLieferbareAuftraegeItem
	/// </summary>
	public class TempCheflisteLieferbareAuftraegeFactory : EntityFactory<TempCheflisteLieferbareAuftraegeItem, TempCheflisteLieferbareAuftraegeSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempCheflisteLieferbareAuftraegeFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempCheflisteLieferbareAuftraegeItem
		/// </summary>
		public TempCheflisteLieferbareAuftraegeItem Create()
		{
			// Takes no key values; find the item again by its iD.
			return TempCheflisteLieferbareAuftraegeItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempCheflisteLieferbareAuftraegeItem
		/// </summary>
		public TempCheflisteLieferbareAuftraegeItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempCheflisteLieferbareAuftraegeItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempCheflisteLieferbareAuftraegeItem
		/// </summary>
		public TempCheflisteLieferbareAuftraegeItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempCheflisteLieferbareAuftraegeItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempCheflisteLieferbareAuftraegeItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Deletes by iD alone and returns the item's result unchanged.
			return TempCheflisteLieferbareAuftraegeItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempCheflisteLieferbareAuftraegeSet GetList(short mandant)
		{
			// Filters by mandant even though single items are keyed by iD only.
			return TempCheflisteLieferbareAuftraegeSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempCheflisteLieferbareAuftraegeSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempCheflisteLieferbareAuftraegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
