/*
 * Wraps BuchungserfassungTDivItem, addressed by iD alone, and BuchungserfassungTDivSet, read per
 * mandant or per tan and mandant, and passes the inherited Adapter to every call. Create takes no
 * key arguments. Warning 1591 is suppressed.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungTDivFactory : EntityFactory<BuchungserfassungTDivItem, BuchungserfassungTDivSet>
	{
		public BuchungserfassungTDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungTDivItem Create()
		{
			return (BuchungserfassungTDivItem.Create(Adapter));
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot, so GetItem(2) becomes Fetch(Adapter, 2, false).
		/// </summary>
		public BuchungserfassungTDivItem GetItem(int iD)
		{
			return (BuchungserfassungTDivItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungTDivItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		public bool Delete(int iD)
		{
			return (BuchungserfassungTDivItem.Delete(Adapter, iD));
		}

		public BuchungserfassungTDivSet GetList(short mandant)
		{
			return (BuchungserfassungTDivSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungTDivSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// The tan filter requires the flag and has no default overload.
		/// </summary>
		public BuchungserfassungTDivSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungTDivSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
