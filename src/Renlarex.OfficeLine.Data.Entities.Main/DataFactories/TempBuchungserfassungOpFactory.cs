using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungserfassungOpItem
	/// </summary>
	public class TempBuchungserfassungOpFactory : EntityFactory<TempBuchungserfassungOpItem, TempBuchungserfassungOpSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempBuchungserfassungOpFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungserfassungOpItem
		/// </summary>
		public TempBuchungserfassungOpItem Create(int connID, short erfassung, string opNr)
		{
			// The key is connID, erfassung and the string opNr, in this order for GetItem and
			// Delete as well.
			return TempBuchungserfassungOpItem.Create(Adapter, connID, erfassung, opNr);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungOpItem
		/// </summary>
		public TempBuchungserfassungOpItem GetItem(int connID, short erfassung, string opNr)
		{
			// Defaults uncommittedSnapshot to false.
			return TempBuchungserfassungOpItem.Fetch(Adapter, connID, erfassung, opNr, false);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungOpItem
		/// </summary>
		public TempBuchungserfassungOpItem GetItem(int connID, short erfassung, string opNr, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungOpItem.Fetch(Adapter, connID, erfassung, opNr, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungserfassungOpItem
		/// </summary>
		public bool Delete(int connID, short erfassung, string opNr)
		{
			// The bool is returned from the item as is.
			return TempBuchungserfassungOpItem.Delete(Adapter, connID, erfassung, opNr);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungOpSet GetList()
		{
			// Takes no filter argument and reads with uncommittedSnapshot set to false.
			return TempBuchungserfassungOpSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungOpSet GetList(bool uncommittedSnapshot)
		{
			return TempBuchungserfassungOpSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
