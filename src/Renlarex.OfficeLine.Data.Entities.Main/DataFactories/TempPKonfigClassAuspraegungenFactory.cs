/*
 * Forwards instance calls to the static Create, Fetch and Delete of
 * TempPKonfigClassAuspraegungenItem and to its Set.Fetch, passing the Adapter inherited from
 * EntityFactory first.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempPKonfigClassAuspraegungenFactory : EntityFactory<TempPKonfigClassAuspraegungenItem, TempPKonfigClassAuspraegungenSet>
	{
		public TempPKonfigClassAuspraegungenFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The five key values pass in one order: connID, classValue, zuordnung, auspraegungID,
		/// merkmal. classValue, zuordnung and merkmal are all strings, so a swap among them
		/// compiles unnoticed.
		/// </summary>
		public TempPKonfigClassAuspraegungenItem Create(int connID, string classValue, string zuordnung, int auspraegungID, string merkmal)
		{
			return TempPKonfigClassAuspraegungenItem.Create(Adapter, connID, classValue, zuordnung, auspraegungID, merkmal);
		}

		/// <summary>
		/// Behaves like the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempPKonfigClassAuspraegungenItem GetItem(int connID, string classValue, string zuordnung, int auspraegungID, string merkmal)
		{
			return TempPKonfigClassAuspraegungenItem.Fetch(Adapter, connID, classValue, zuordnung, auspraegungID, merkmal, false);
		}

		public TempPKonfigClassAuspraegungenItem GetItem(int connID, string classValue, string zuordnung, int auspraegungID, string merkmal, bool uncommittedSnapshot)
		{
			return TempPKonfigClassAuspraegungenItem.Fetch(Adapter, connID, classValue, zuordnung, auspraegungID, merkmal, uncommittedSnapshot);
		}

		/// <summary>
		/// Passes back whatever bool Item.Delete returns.
		/// </summary>
		public bool Delete(int connID, string classValue, string zuordnung, int auspraegungID, string merkmal)
		{
			return TempPKonfigClassAuspraegungenItem.Delete(Adapter, connID, classValue, zuordnung, auspraegungID, merkmal);
		}

		/// <summary>
		/// Set.Fetch gets no filter, only the adapter and the flag.
		/// </summary>
		public TempPKonfigClassAuspraegungenSet GetList()
		{
			return TempPKonfigClassAuspraegungenSet.Fetch(Adapter, false);
		}

		public TempPKonfigClassAuspraegungenSet GetList(bool uncommittedSnapshot)
		{
			return TempPKonfigClassAuspraegungenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
