/*
 * Forwards single-row work to BuchungserfassungBGItem and list reads to BuchungserfassungBGSet,
 * with the inherited Adapter as the first argument each time. Rows are keyed by tan and mandant,
 * and lists can only be filtered by mandant. Warning 1591 is disabled for the file.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungBGFactory : EntityFactory<BuchungserfassungBGItem, BuchungserfassungBGSet>
	{
		public BuchungserfassungBGFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungBGItem Create(int tan, short mandant)
		{
			return (BuchungserfassungBGItem.Create(Adapter, tan, mandant));
		}

		/// <summary>
		/// Same as the overload below with uncommittedSnapshot passed as false.
		/// </summary>
		public BuchungserfassungBGItem GetItem(int tan, short mandant)
		{
			return (BuchungserfassungBGItem.Fetch(Adapter, tan, mandant, false));
		}

		public BuchungserfassungBGItem GetItem(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungBGItem.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// The bool comes straight from the item's Delete.
		/// </summary>
		public bool Delete(int tan, short mandant)
		{
			return (BuchungserfassungBGItem.Delete(Adapter, tan, mandant));
		}

		public BuchungserfassungBGSet GetList(short mandant)
		{
			return (BuchungserfassungBGSet.Fetch(Adapter, mandant, false));
		}

		/// <summary>
		/// Passes the flag through to the set unchanged.
		/// </summary>
		public BuchungserfassungBGSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungBGSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
