using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungserfassungTDivItem
	/// </summary>
	public class TempBuchungserfassungTDivFactory : EntityFactory<TempBuchungserfassungTDivItem, TempBuchungserfassungTDivSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempBuchungserfassungTDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungserfassungTDivItem
		/// </summary>
		public TempBuchungserfassungTDivItem Create(int connID, short erfassung)
		{
			// No iD is passed here, while GetItem and Delete require it, so take iD from the
			// returned item.
			return TempBuchungserfassungTDivItem.Create(Adapter, connID, erfassung);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungTDivItem
		/// </summary>
		public TempBuchungserfassungTDivItem GetItem(int connID, short erfassung, int iD)
		{
			// Three-part key, one part more than Create takes; uncommittedSnapshot defaults to
			// false.
			return TempBuchungserfassungTDivItem.Fetch(Adapter, connID, erfassung, iD, false);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungTDivItem
		/// </summary>
		public TempBuchungserfassungTDivItem GetItem(int connID, short erfassung, int iD, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungTDivItem.Fetch(Adapter, connID, erfassung, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungserfassungTDivItem
		/// </summary>
		public bool Delete(int connID, short erfassung, int iD)
		{
			// Needs connID, erfassung and the item's iD.
			return TempBuchungserfassungTDivItem.Delete(Adapter, connID, erfassung, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungTDivSet GetList()
		{
			// Takes no filter argument; uncommittedSnapshot is false.
			return TempBuchungserfassungTDivSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungTDivSet GetList(bool uncommittedSnapshot)
		{
			return TempBuchungserfassungTDivSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
