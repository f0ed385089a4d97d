/*
 * Routes BuchungserfassungOpItem and BuchungserfassungOpSet calls through the inherited Adapter.
 * Rows are keyed by tan, opNr and mandant in that order, and lists come either per mandant or per
 * tan within a mandant. Warning 1591 is suppressed for the file.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungOpFactory : EntityFactory<BuchungserfassungOpItem, BuchungserfassungOpSet>
	{
		public BuchungserfassungOpFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungOpItem Create(int tan, string opNr, short mandant)
		{
			return (BuchungserfassungOpItem.Create(Adapter, tan, opNr, mandant));
		}

		/// <summary>
		/// Always passes false for uncommittedSnapshot.
		/// </summary>
		public BuchungserfassungOpItem GetItem(int tan, string opNr, short mandant)
		{
			return (BuchungserfassungOpItem.Fetch(Adapter, tan, opNr, mandant, false));
		}

		public BuchungserfassungOpItem GetItem(int tan, string opNr, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungOpItem.Fetch(Adapter, tan, opNr, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Gives back the bool from the item's Delete without change.
		/// </summary>
		public bool Delete(int tan, string opNr, short mandant)
		{
			return (BuchungserfassungOpItem.Delete(Adapter, tan, opNr, mandant));
		}

		public BuchungserfassungOpSet GetList(short mandant)
		{
			return (BuchungserfassungOpSet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungOpSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungOpSet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Uses only tan and mandant, which are part of the row key, so the result can hold several
		/// opNr values; the flag must always be given.
		/// </summary>
		public BuchungserfassungOpSet GetList(int tan, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungOpSet.Fetch(Adapter, tan, mandant, uncommittedSnapshot));
		}
	}
}
