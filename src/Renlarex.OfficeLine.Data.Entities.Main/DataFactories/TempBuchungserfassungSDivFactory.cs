using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungserfassungSDivItem
	/// </summary>
	public class TempBuchungserfassungSDivFactory : EntityFactory<TempBuchungserfassungSDivItem, TempBuchungserfassungSDivSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempBuchungserfassungSDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungserfassungSDivItem
		/// </summary>
		public TempBuchungserfassungSDivItem Create(int connID, short erfassung)
		{
			// Create takes no iD, yet GetItem and Delete need one, so the caller must read iD from
			// the returned item to find it again.
			return TempBuchungserfassungSDivItem.Create(Adapter, connID, erfassung);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungSDivItem
		/// </summary>
		public TempBuchungserfassungSDivItem GetItem(int connID, short erfassung, int iD)
		{
			// The key here has three parts, one more than Create receives; uncommittedSnapshot
			// defaults to false.
			return TempBuchungserfassungSDivItem.Fetch(Adapter, connID, erfassung, iD, false);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungSDivItem
		/// </summary>
		public TempBuchungserfassungSDivItem GetItem(int connID, short erfassung, int iD, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungSDivItem.Fetch(Adapter, connID, erfassung, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungserfassungSDivItem
		/// </summary>
		public bool Delete(int connID, short erfassung, int iD)
		{
			// Needs the iD of the existing item as well as connID and erfassung.
			return TempBuchungserfassungSDivItem.Delete(Adapter, connID, erfassung, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungSDivSet GetList()
		{
			// Takes no filter argument; uncommittedSnapshot is false.
			return TempBuchungserfassungSDivSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungSDivSet GetList(bool uncommittedSnapshot)
		{
			return TempBuchungserfassungSDivSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
