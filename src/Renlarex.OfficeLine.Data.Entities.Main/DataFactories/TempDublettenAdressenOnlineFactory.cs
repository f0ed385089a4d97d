using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDublettenAdressenOnlineItem
	/// </summary>
	public class TempDublettenAdressenOnlineFactory : EntityFactory<TempDublettenAdressenOnlineItem, TempDublettenAdressenOnlineSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempDublettenAdressenOnlineFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDublettenAdressenOnlineItem
		/// </summary>
		public TempDublettenAdressenOnlineItem Create()
		{
			// No key is passed; GetItem and Delete use the returned item's iD.
			return TempDublettenAdressenOnlineItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempDublettenAdressenOnlineItem
		/// </summary>
		public TempDublettenAdressenOnlineItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempDublettenAdressenOnlineItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempDublettenAdressenOnlineItem
		/// </summary>
		public TempDublettenAdressenOnlineItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempDublettenAdressenOnlineItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempDublettenAdressenOnlineItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Deletes by iD alone.
			return TempDublettenAdressenOnlineItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDublettenAdressenOnlineSet GetList()
		{
			// Unlike TempDublettenAdressen, this list takes no mandant; uncommittedSnapshot is
			// false.
			return TempDublettenAdressenOnlineSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDublettenAdressenOnlineSet GetList(bool uncommittedSnapshot)
		{
			return TempDublettenAdressenOnlineSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
