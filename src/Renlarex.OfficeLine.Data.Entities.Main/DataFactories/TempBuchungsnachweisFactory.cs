using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungsnachweisItem
	/// </summary>
	public class TempBuchungsnachweisFactory : EntityFactory<TempBuchungsnachweisItem, TempBuchungsnachweisSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempBuchungsnachweisFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungsnachweisItem
		/// </summary>
		public TempBuchungsnachweisItem Create(int connID)
		{
			// Only connID is given; the iD needed by GetItem and Delete is not passed in here and
			// must be read from the result.
			return TempBuchungsnachweisItem.Create(Adapter, connID);
		}

		/// <summary>
		/// Get a specific TempBuchungsnachweisItem
		/// </summary>
		public TempBuchungsnachweisItem GetItem(int connID, int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempBuchungsnachweisItem.Fetch(Adapter, connID, iD, false);
		}

		/// <summary>
		/// Get a specific TempBuchungsnachweisItem
		/// </summary>
		public TempBuchungsnachweisItem GetItem(int connID, int iD, bool uncommittedSnapshot)
		{
			return TempBuchungsnachweisItem.Fetch(Adapter, connID, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungsnachweisItem
		/// </summary>
		public bool Delete(int connID, int iD)
		{
			// Needs both connID and iD.
			return TempBuchungsnachweisItem.Delete(Adapter, connID, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungsnachweisSet GetList()
		{
			// Takes no filter argument; uncommittedSnapshot is false.
			return TempBuchungsnachweisSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungsnachweisSet GetList(bool uncommittedSnapshot)
		{
			return TempBuchungsnachweisSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
