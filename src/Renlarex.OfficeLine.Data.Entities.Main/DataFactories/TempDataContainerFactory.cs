using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDataContainerItem
	/// </summary>
	public class TempDataContainerFactory : EntityFactory<TempDataContainerItem, TempDataContainerSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempDataContainerFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDataContainerItem
		/// </summary>
		public TempDataContainerItem Create()
		{
			// No key is passed; use the returned item's id with GetItem and Delete.
			return TempDataContainerItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempDataContainerItem
		/// </summary>
		public TempDataContainerItem GetItem(int id)
		{
			// Defaults uncommittedSnapshot to false.
			return TempDataContainerItem.Fetch(Adapter, id, false);
		}

		/// <summary>
		/// Get a specific TempDataContainerItem
		/// </summary>
		public TempDataContainerItem GetItem(int id, bool uncommittedSnapshot)
		{
			return TempDataContainerItem.Fetch(Adapter, id, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempDataContainerItem
		/// </summary>
		public bool Delete(int id)
		{
			// Returns the bool from the item unchanged.
			return TempDataContainerItem.Delete(Adapter, id);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDataContainerSet GetList(short mandant)
		{
			// Lists by mandant; single lookups ignore mandant.
			return TempDataContainerSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDataContainerSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempDataContainerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
