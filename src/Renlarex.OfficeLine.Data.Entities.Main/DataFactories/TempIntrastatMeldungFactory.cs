using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempIntrastatMeldungItem
	/// </summary>
	public class TempIntrastatMeldungFactory : EntityFactory<TempIntrastatMeldungItem, TempIntrastatMeldungSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempIntrastatMeldungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempIntrastatMeldungItem
		/// </summary>
		public TempIntrastatMeldungItem Create()
		{
			// No key is passed; use the returned item's iD afterwards.
			return TempIntrastatMeldungItem.Create(Adapter);
		}

		/// <summary>
		/// Get a specific TempIntrastatMeldungItem
		/// </summary>
		public TempIntrastatMeldungItem GetItem(int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempIntrastatMeldungItem.Fetch(Adapter, iD, false);
		}

		/// <summary>
		/// Get a specific TempIntrastatMeldungItem
		/// </summary>
		public TempIntrastatMeldungItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return TempIntrastatMeldungItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempIntrastatMeldungItem
		/// </summary>
		public bool Delete(int iD)
		{
			// Deletes by iD alone.
			return TempIntrastatMeldungItem.Delete(Adapter, iD);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempIntrastatMeldungSet GetList(short mandant)
		{
			// Filters by mandant, which is not part of the iD key.
			return TempIntrastatMeldungSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempIntrastatMeldungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempIntrastatMeldungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
