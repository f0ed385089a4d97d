/*
 * Forwards BuchungserfassungSDivItem calls, keyed by iD alone, and BuchungserfassungSDivSet reads,
 * per mandant or per tan and mandant, through the inherited Adapter. Create takes no key
 * arguments. Warning 1591 is switched off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungSDivFactory : EntityFactory<BuchungserfassungSDivItem, BuchungserfassungSDivSet>
	{
		public BuchungserfassungSDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungSDivItem Create()
		{
			return (BuchungserfassungSDivItem.Create(Adapter));
		}

		/// <summary>
		/// Passes uncommittedSnapshot as false, so GetItem(8) becomes Fetch(Adapter, 8, false).
		/// </summary>
		public BuchungserfassungSDivItem GetItem(int iD)
		{
			return (BuchungserfassungSDivItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungSDivItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		public bool Delete(int iD)
		{
			return (BuchungserfassungSDivItem.Delete(Adapter, iD));
		}

		public BuchungserfassungSDivSet GetList(short mandant)
		{
			return (BuchungserfassungSDivSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungSDivSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Narrows to one tan within the mandant, and the flag is required.
		/// </summary>
		public BuchungserfassungSDivSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungSDivSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
