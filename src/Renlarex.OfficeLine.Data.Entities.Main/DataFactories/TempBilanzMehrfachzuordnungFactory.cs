using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBilanzMehrfachzuordnungItem
	/// </summary>
	public class TempBilanzMehrfachzuordnungFactory : EntityFactory<TempBilanzMehrfachzuordnungItem, TempBilanzMehrfachzuordnungSet>
	{
		/// <summary>
		/// The adapter is stored by the base class and used through Adapter by all members.
		/// </summary>
		public TempBilanzMehrfachzuordnungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBilanzMehrfachzuordnungItem
		/// </summary>
		public TempBilanzMehrfachzuordnungItem Create(int connID, int iD)
		{
			// The key is the pair connID and iD; GetItem and Delete take the same pair in the same
			// order.
			return TempBilanzMehrfachzuordnungItem.Create(Adapter, connID, iD);
		}

		/// <summary>
		/// Get a specific TempBilanzMehrfachzuordnungItem
		/// </summary>
		public TempBilanzMehrfachzuordnungItem GetItem(int connID, int iD)
		{
			// Same as the overload below with uncommittedSnapshot set to false.
			return TempBilanzMehrfachzuordnungItem.Fetch(Adapter, connID, iD, false);
		}

		/// <summary>
		/// Get a specific TempBilanzMehrfachzuordnungItem
		/// </summary>
		public TempBilanzMehrfachzuordnungItem GetItem(int connID, int iD, bool uncommittedSnapshot)
		{
			return TempBilanzMehrfachzuordnungItem.Fetch(Adapter, connID, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBilanzMehrfachzuordnungItem
		/// </summary>
		public bool Delete(int connID, int iD)
		{
			// Returns the result of the item's Delete as is.
			return TempBilanzMehrfachzuordnungItem.Delete(Adapter, connID, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBilanzMehrfachzuordnungSet GetList()
		{
			// This list takes no mandant or connID filter and reads with uncommittedSnapshot set
			// to false.
			return TempBilanzMehrfachzuordnungSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBilanzMehrfachzuordnungSet GetList(bool uncommittedSnapshot)
		{
			return TempBilanzMehrfachzuordnungSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
