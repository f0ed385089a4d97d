/*
 * Reaches BuchungserfassungMusterItem and BuchungserfassungMusterSet through the inherited
 * Adapter, and addresses each row by the string mustername together with mandant. Create, GetItem
 * and Delete share that two-part key, and lists cover a whole mandant. Warning 1591 is turned off
 * for the file.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungMusterFactory : EntityFactory<BuchungserfassungMusterItem, BuchungserfassungMusterSet>
	{
		public BuchungserfassungMusterFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungMusterItem Create(string mustername, short mandant)
		{
			return (BuchungserfassungMusterItem.Create(Adapter, mustername, mandant));
		}

		/// <summary>
		/// Calls Fetch with uncommittedSnapshot set to false.
		/// </summary>
		public BuchungserfassungMusterItem GetItem(string mustername, short mandant)
		{
			return (BuchungserfassungMusterItem.Fetch(Adapter, mustername, mandant, false));
		}

		public BuchungserfassungMusterItem GetItem(string mustername, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterItem.Fetch(Adapter, mustername, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns whatever BuchungserfassungMusterItem.Delete reports for this name and mandant.
		/// </summary>
		public bool Delete(string mustername, short mandant)
		{
			return (BuchungserfassungMusterItem.Delete(Adapter, mustername, mandant));
		}

		/// <summary>
		/// Returns the mandant's rows with the flag set to false.
		/// </summary>
		public BuchungserfassungMusterSet GetList(short mandant)
		{
			return (BuchungserfassungMusterSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungMusterSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
