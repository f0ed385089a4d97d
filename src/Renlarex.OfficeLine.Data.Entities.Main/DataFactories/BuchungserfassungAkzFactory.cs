/*
 * Wraps the static Create, Fetch and Delete calls of BuchungserfassungAkzItem and the Fetch calls
 * of BuchungserfassungAkzSet, and passes the inherited Adapter first on every call. A single row
 * is addressed by tan, ktoKo, akz and mandant together, and a list by mandant alone or by tan and
 * mandant. Warning 1591 for undocumented public members is switched off for the whole file.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungAkzFactory : EntityFactory<BuchungserfassungAkzItem, BuchungserfassungAkzSet>
	{
		public BuchungserfassungAkzFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungAkzItem Create(int tan, string ktoKo, string akz, short mandant)
		{
			return (BuchungserfassungAkzItem.Create(Adapter, tan, ktoKo, akz, mandant));
		}

		/// <summary>
		/// Forwards with uncommittedSnapshot fixed to false, so GetItem(7, k, a, 1) runs
		/// Fetch(Adapter, 7, k, a, 1, false).
		/// </summary>
		public BuchungserfassungAkzItem GetItem(int tan, string ktoKo, string akz, short mandant)
		{
			return (BuchungserfassungAkzItem.Fetch(Adapter, tan, ktoKo, akz, mandant, false));
		}

		public BuchungserfassungAkzItem GetItem(int tan, string ktoKo, string akz, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungAkzItem.Fetch(Adapter, tan, ktoKo, akz, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result unchanged and uses the same four-part key as Create and
		/// GetItem.
		/// </summary>
		public bool Delete(int tan, string ktoKo, string akz, short mandant)
		{
			return (BuchungserfassungAkzItem.Delete(Adapter, tan, ktoKo, akz, mandant));
		}

		public BuchungserfassungAkzSet GetList(short mandant)
		{
			return (BuchungserfassungAkzSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungAkzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungAkzSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Limits the list to one tan within a mandant; this overload has no form without the flag.
		/// </summary>
		public BuchungserfassungAkzSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungAkzSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
