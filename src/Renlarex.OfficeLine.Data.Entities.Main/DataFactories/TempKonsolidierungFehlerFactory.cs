using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempKonsolidierungFehlerItem
	/// </summary>
	public class TempKonsolidierungFehlerFactory : EntityFactory<TempKonsolidierungFehlerItem, TempKonsolidierungFehlerSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempKonsolidierungFehlerFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempKonsolidierungFehlerItem
		/// </summary>
		public TempKonsolidierungFehlerItem Create()
		{
			// Takes no key; the iD for later calls comes from the result.
			return TempKonsolidierungFehlerItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempKonsolidierungFehlerItem
		/// </summary>
		public TempKonsolidierungFehlerItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempKonsolidierungFehlerItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempKonsolidierungFehlerItem
		/// </summary>
		public TempKonsolidierungFehlerItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempKonsolidierungFehlerItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempKonsolidierungFehlerItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Returns the item's Delete result unchanged.
			return TempKonsolidierungFehlerItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKonsolidierungFehlerSet GetList()
		{
			// Takes no filter argument; uncommittedSnapshot is false.
			return TempKonsolidierungFehlerSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKonsolidierungFehlerSet GetList(bool uncommittedSnapshot)
		{
			return TempKonsolidierungFehlerSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
