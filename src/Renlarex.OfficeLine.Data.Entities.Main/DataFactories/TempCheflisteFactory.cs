using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempCheflisteItem
	/// </summary>
	public class TempCheflisteFactory : EntityFactory<TempCheflisteItem, TempCheflisteSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempCheflisteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempCheflisteItem
		/// </summary>
		public TempCheflisteItem Create()
		{
			// No key is passed; GetItem and Delete use the iD of the returned item.
			return TempCheflisteItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempCheflisteItem
		/// </summary>
		public TempCheflisteItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempCheflisteItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempCheflisteItem
		/// </summary>
		public TempCheflisteItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempCheflisteItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempCheflisteItem
		/// </summary>
		public bool Delete(int iD)
		{
			return TempCheflisteItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempCheflisteSet GetList(short mandant)
		{
			// Filters by mandant, which is not part of the iD key used by GetItem.
			return TempCheflisteSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempCheflisteSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempCheflisteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
