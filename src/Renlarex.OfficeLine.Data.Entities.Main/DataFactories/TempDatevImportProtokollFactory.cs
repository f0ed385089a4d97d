using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDatevImportProtokollItem
	/// </summary>
	public class TempDatevImportProtokollFactory : EntityFactory<TempDatevImportProtokollItem, TempDatevImportProtokollSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempDatevImportProtokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDatevImportProtokollItem
		/// </summary>
		public TempDatevImportProtokollItem Create()
		{
			// No key is passed; the iD for GetItem and Delete comes from the returned item.
			return TempDatevImportProtokollItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempDatevImportProtokollItem
		/// </summary>
		public TempDatevImportProtokollItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempDatevImportProtokollItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempDatevImportProtokollItem
		/// </summary>
		public TempDatevImportProtokollItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempDatevImportProtokollItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempDatevImportProtokollItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Deletes by iD alone.
			return TempDatevImportProtokollItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDatevImportProtokollSet GetList(short mandant)
		{
			// Filters by mandant, which the iD lookup does not take.
			return TempDatevImportProtokollSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDatevImportProtokollSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempDatevImportProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
