/*
 * Forwards to BuchungserfassungMusterSDivItem and BuchungserfassungMusterSDivSet with the
 * inherited Adapter. Unlike the list calls, single rows are found by iD alone, without mandant.
 * Lists are read per mandant, or per mustername within a mandant. Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungMusterSDivFactory : EntityFactory<BuchungserfassungMusterSDivItem, BuchungserfassungMusterSDivSet>
	{
		public BuchungserfassungMusterSDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Takes no key arguments, while GetItem and Delete need an iD.
		/// </summary>
		public BuchungserfassungMusterSDivItem Create()
		{
			return (BuchungserfassungMusterSDivItem.Create(Adapter));
		}

		/// <summary>
		/// Passes uncommittedSnapshot as false.
		/// </summary>
		public BuchungserfassungMusterSDivItem GetItem(int iD)
		{
			return (BuchungserfassungMusterSDivItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungMusterSDivItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterSDivItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		public bool Delete(int iD)
		{
			return (BuchungserfassungMusterSDivItem.Delete(Adapter, iD));
		}

		public BuchungserfassungMusterSDivSet GetList(short mandant)
		{
			return (BuchungserfassungMusterSDivSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungMusterSDivSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterSDivSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Filters by mustername and mandant, and the caller always supplies the flag here.
		/// </summary>
		public BuchungserfassungMusterSDivSet GetList(string mustername, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterSDivSet.Fetch(Adapter, mustername, mandant, uncommittedSnapshot));
		}
	}
}
