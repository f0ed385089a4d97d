using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDatendiagnoseItem
	/// </summary>
	public class TempDatendiagnoseFactory : EntityFactory<TempDatendiagnoseItem, TempDatendiagnoseSet>
	{
		/// <summary>
		/// The adapter is handed to the base class.
		/// </summary>
		public TempDatendiagnoseFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDatendiagnoseItem
		/// </summary>
		public TempDatendiagnoseItem Create(short pass, short fehlerID, short mandant)
		{
			// pass, fehlerID and mandant are given, but iD is not, though GetItem and Delete need
			// it, so read iD from the result.
			return TempDatendiagnoseItem.Create(Adapter, pass, fehlerID, mandant);
		}

		/// <summary>
		/// Get a specific TempDatendiagnoseItem
		/// </summary>
		public TempDatendiagnoseItem GetItem(int iD, short pass, short fehlerID, short mandant)
		{
			// Four-part key; uncommittedSnapshot defaults to false.
			return TempDatendiagnoseItem.Fetch(Adapter, iD, pass, fehlerID, mandant, false);
		}

		/// <summary>
		/// Get a specific TempDatendiagnoseItem
		/// </summary>
		public TempDatendiagnoseItem GetItem(int iD, short pass, short fehlerID, short mandant, bool uncommittedSnapshot)
		{
			return TempDatendiagnoseItem.Fetch(Adapter, iD, pass, fehlerID, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempDatendiagnoseItem
		/// </summary>
		public bool Delete(int iD, short pass, short fehlerID, short mandant)
		{
			// All four values must match the existing item.
			return TempDatendiagnoseItem.Delete(Adapter, iD, pass, fehlerID, mandant);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDatendiagnoseSet GetList(short mandant)
		{
			// Filters by mandant only; uncommittedSnapshot is false.
			return TempDatendiagnoseSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempDatendiagnoseSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempDatendiagnoseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
