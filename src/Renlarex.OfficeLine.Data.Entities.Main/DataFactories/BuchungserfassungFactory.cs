/*
 * Gives typed access to BuchungserfassungItem rows, keyed by tan and mandant, and to
 * BuchungserfassungSet lists, and passes the inherited Adapter into every static call. Lists come
 * either for a whole mandant or for one sitzung within it. Warning 1591 is suppressed throughout.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungFactory : EntityFactory<BuchungserfassungItem, BuchungserfassungSet>
	{
		public BuchungserfassungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungItem Create(int tan, short mandant)
		{
			return (BuchungserfassungItem.Create(Adapter, tan, mandant));
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot; GetItem(12, 1) becomes Fetch(Adapter, 12, 1,
		/// false).
		/// </summary>
		public BuchungserfassungItem GetItem(int tan, short mandant)
		{
			return (BuchungserfassungItem.Fetch(Adapter, tan, mandant, false));
		}

		public BuchungserfassungItem GetItem(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungItem.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}

		public bool Delete(int tan, short mandant)
		{
			return (BuchungserfassungItem.Delete(Adapter, tan, mandant));
		}

		public BuchungserfassungSet GetList(short mandant)
		{
			return (BuchungserfassungSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// The filter here is sitzung, not the tan used as the single-row key, and the flag has no
		/// default.
		/// </summary>
		public BuchungserfassungSet GetList(int sitzung, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSet.Fetch(Adapter, sitzung, mandant, uncommittedSnapshot));
		}
	}
}
