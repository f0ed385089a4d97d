using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBuchungserfassungAbschlussItem
	/// </summary>
	public class TempBuchungserfassungAbschlussFactory : EntityFactory<TempBuchungserfassungAbschlussItem, TempBuchungserfassungAbschlussSet>
	{
		/// <summary>
		/// The adapter goes to the base class and is read back through Adapter.
		/// </summary>
		public TempBuchungserfassungAbschlussFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBuchungserfassungAbschlussItem
		/// </summary>
		public TempBuchungserfassungAbschlussItem Create(int iD, short mandant, short journal)
		{
			// Unlike most factories here there is no connID; the key is iD, mandant and journal in
			// this order.
			return TempBuchungserfassungAbschlussItem.Create(Adapter, iD, mandant, journal);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungAbschlussItem
		/// </summary>
		public TempBuchungserfassungAbschlussItem GetItem(int iD, short mandant, short journal)
		{
			// Defaults uncommittedSnapshot to false.
			return TempBuchungserfassungAbschlussItem.Fetch(Adapter, iD, mandant, journal, false);
		}

		/// <summary>
		/// Get a specific TempBuchungserfassungAbschlussItem
		/// </summary>
		public TempBuchungserfassungAbschlussItem GetItem(int iD, short mandant, short journal, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungAbschlussItem.Fetch(Adapter, iD, mandant, journal, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBuchungserfassungAbschlussItem
		/// </summary>
		public bool Delete(int iD, short mandant, short journal)
		{
			// Must be given the same three values used at creation; the bool comes straight from
			// the item.
			return TempBuchungserfassungAbschlussItem.Delete(Adapter, iD, mandant, journal);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungAbschlussSet GetList(short mandant)
		{
			// Filters by mandant only and reads with uncommittedSnapshot set to false.
			return TempBuchungserfassungAbschlussSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBuchungserfassungAbschlussSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempBuchungserfassungAbschlussSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
