/*
 * Mirrors the MusterSDiv factory for BuchungserfassungMusterTDivItem and
 * BuchungserfassungMusterTDivSet and routes every call through the inherited Adapter. Single rows
 * use iD only, while lists are scoped to a mandant and can be narrowed to one mustername. Warning
 * 1591 is switched off.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungMusterTDivFactory : EntityFactory<BuchungserfassungMusterTDivItem, BuchungserfassungMusterTDivSet>
	{
		public BuchungserfassungMusterTDivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Has no parameters, so no iD is given at creation.
		/// </summary>
		public BuchungserfassungMusterTDivItem Create()
		{
			return (BuchungserfassungMusterTDivItem.Create(Adapter));
		}

		/// <summary>
		/// Fixes uncommittedSnapshot to false before calling Fetch.
		/// </summary>
		public BuchungserfassungMusterTDivItem GetItem(int iD)
		{
			return (BuchungserfassungMusterTDivItem.Fetch(Adapter, iD, false));
		}

		public BuchungserfassungMusterTDivItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterTDivItem.Fetch(Adapter, iD, uncommittedSnapshot));
		}

		public bool Delete(int iD)
		{
			return (BuchungserfassungMusterTDivItem.Delete(Adapter, iD));
		}

		public BuchungserfassungMusterTDivSet GetList(short mandant)
		{
			return (BuchungserfassungMusterTDivSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungMusterTDivSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterTDivSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Has no overload without the flag, unlike the mandant-only list.
		/// </summary>
		public BuchungserfassungMusterTDivSet GetList(string mustername, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungMusterTDivSet.Fetch(Adapter, mustername, mandant, uncommittedSnapshot));
		}
	}
}
