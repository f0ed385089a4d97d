using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDublettenAdressenItem
	/// </summary>
	public class TempDublettenAdressenFactory : EntityFactory<TempDublettenAdressenItem, TempDublettenAdressenSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempDublettenAdressenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDublettenAdressenItem
		/// </summary>
		public TempDublettenAdressenItem Create()
		{
			// Takes no key; find the item again through its iD.
			return TempDublettenAdressenItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempDublettenAdressenItem
		/// </summary>
		public TempDublettenAdressenItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempDublettenAdressenItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempDublettenAdressenItem
		/// </summary>
		public TempDublettenAdressenItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempDublettenAdressenItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempDublettenAdressenItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Returns the item's Delete result as is.
			return TempDublettenAdressenItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDublettenAdressenSet GetList(short mandant)
		{
			// Lists by mandant; single items are reached by iD only.
			return TempDublettenAdressenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDublettenAdressenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempDublettenAdressenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
