using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempGRPRessourcenbelegungItem
	/// </summary>
	public class TempGRPRessourcenbelegungFactory : EntityFactory<TempGRPRessourcenbelegungItem, TempGRPRessourcenbelegungSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempGRPRessourcenbelegungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempGRPRessourcenbelegungItem
		/// </summary>
		public TempGRPRessourcenbelegungItem Create(int connId, string knotenId)
		{
			// The key is connId with the string knotenId; GetItem and Delete take them in the same
			// order.
			return TempGRPRessourcenbelegungItem.Create(Adapter, connId, knotenId);
		}

		/// <summary>
		/// Get a specific TempGRPRessourcenbelegungItem
		/// </summary>
		public TempGRPRessourcenbelegungItem GetItem(int connId, string knotenId)
		{
			// Defaults uncommittedSnapshot to false.
			return TempGRPRessourcenbelegungItem.Fetch(Adapter, connId, knotenId, false);
		}

		/// <summary>
		/// Get a specific TempGRPRessourcenbelegungItem
		/// </summary>
		public TempGRPRessourcenbelegungItem GetItem(int connId, string knotenId, bool uncommittedSnapshot)
		{
			return TempGRPRessourcenbelegungItem.Fetch(Adapter, connId, knotenId, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempGRPRessourcenbelegungItem
		/// </summary>
		public bool Delete(int connId, string knotenId)
		{
			// Both key parts must match; the bool is returned unchanged.
			return TempGRPRessourcenbelegungItem.Delete(Adapter, connId, knotenId);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempGRPRessourcenbelegungSet GetList()
		{
			// Takes no filter argument; uncommittedSnapshot is false.
			return TempGRPRessourcenbelegungSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempGRPRessourcenbelegungSet GetList(bool uncommittedSnapshot)
		{
			return TempGRPRessourcenbelegungSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
