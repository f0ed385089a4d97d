using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungserfassungAkzItem
	/// </summary>
	public class TempBuchungserfassungAkzFactory : EntityFactory<TempBuchungserfassungAkzItem, TempBuchungserfassungAkzSet>
	{
		/// <summary>
		/// The adapter is passed to the base class for use through Adapter.
		/// </summary>
		public TempBuchungserfassungAkzFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungserfassungAkzItem
		/// </summary>
		public TempBuchungserfassungAkzItem Create(int connID, short erfassung, string akz, string mode)
		{
			// The key is connID, erfassung, akz and mode; the two strings are part of the key, so
			// GetItem and Delete need them exactly as given here.
			return TempBuchungserfassungAkzItem.Create(Adapter, connID, erfassung, akz, mode);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungAkzItem
		/// </summary>
		public TempBuchungserfassungAkzItem GetItem(int connID, short erfassung, string akz, string mode)
		{
			// Defaults uncommittedSnapshot to false.
			return TempBuchungserfassungAkzItem.Fetch(Adapter, connID, erfassung, akz, mode, false);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungAkzItem
		/// </summary>
		public TempBuchungserfassungAkzItem GetItem(int connID, short erfassung, string akz, string mode, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungAkzItem.Fetch(Adapter, connID, erfassung, akz, mode, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungserfassungAkzItem
		/// </summary>
		public bool Delete(int connID, short erfassung, string akz, string mode)
		{
			// Returns the item's Delete result unchanged.
			return TempBuchungserfassungAkzItem.Delete(Adapter, connID, erfassung, akz, mode);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungAkzSet GetList()
		{
			// No filter argument is passed, and uncommittedSnapshot is false.
			return TempBuchungserfassungAkzSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungAkzSet GetList(bool uncommittedSnapshot)
		{
			return TempBuchungserfassungAkzSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
