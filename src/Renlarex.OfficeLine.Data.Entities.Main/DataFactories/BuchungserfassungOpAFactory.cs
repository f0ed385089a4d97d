/*
 * Wraps BuchungserfassungOpAItem and BuchungserfassungOpASet and passes the inherited Adapter to
 * each static call. A row is identified by four values, tan, tanArchiv, opNr and mandant, and the
 * same four appear in Create, GetItem and Delete in the same order. Lists filter only by mandant.
 * Warning 1591 is disabled.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class BuchungserfassungOpAFactory : EntityFactory<BuchungserfassungOpAItem, BuchungserfassungOpASet>
	{
		public BuchungserfassungOpAFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public BuchungserfassungOpAItem Create(int tan, int tanArchiv, string opNr, short mandant)
		{
			return (BuchungserfassungOpAItem.Create(Adapter, tan, tanArchiv, opNr, mandant));
		}

		/// <summary>
		/// Calls Fetch with uncommittedSnapshot as false, for example Fetch(Adapter, 3, 9, op, 1,
		/// false).
		/// </summary>
		public BuchungserfassungOpAItem GetItem(int tan, int tanArchiv, string opNr, short mandant)
		{
			return (BuchungserfassungOpAItem.Fetch(Adapter, tan, tanArchiv, opNr, mandant, false));
		}

		public BuchungserfassungOpAItem GetItem(int tan, int tanArchiv, string opNr, short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungOpAItem.Fetch(Adapter, tan, tanArchiv, opNr, mandant, uncommittedSnapshot));
		}

		/// <summary>
		/// Returns the item's Delete result for the full four-part key.
		/// </summary>
		public bool Delete(int tan, int tanArchiv, string opNr, short mandant)
		{
			return (BuchungserfassungOpAItem.Delete(Adapter, tan, tanArchiv, opNr, mandant));
		}

		public BuchungserfassungOpASet GetList(short mandant)
		{
			return (BuchungserfassungOpASet.Fetch(Adapter, mandant, false));
		}

		public BuchungserfassungOpASet GetList(short mandant, bool uncommittedSnapshot)
		{
			return (BuchungserfassungOpASet.Fetch(Adapter, mandant, uncommittedSnapshot));
		}
	}
}
