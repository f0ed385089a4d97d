/*
 * Creates, loads, deletes and lists AnlagenPreisindexItem records through static methods on
 * AnlagenPreisindexItem and AnlagenPreisindexSet, passing the base class's Adapter with each call.
 * An item is keyed by jahr alone, and no method takes a mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnlagenPreisindexFactory : EntityFactory<AnlagenPreisindexItem, AnlagenPreisindexSet> {
		public AnlagenPreisindexFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnlagenPreisindexItem Create(Int16 jahr)
		{
			return AnlagenPreisindexItem.Create(this.Adapter, jahr);
		}

		public AnlagenPreisindexItem GetItem(Int16 jahr)
		{
			return AnlagenPreisindexItem.Fetch(this.Adapter, jahr, false);
		}

		public AnlagenPreisindexItem GetItem(Int16 jahr, bool uncommittedSnapshot)
		{
			return AnlagenPreisindexItem.Fetch(this.Adapter, jahr, uncommittedSnapshot);
		}

		public bool Delete(Int16 jahr)
		{
			return AnlagenPreisindexItem.Delete(this.Adapter, jahr);
		}

		/// <summary>
		/// Takes no key argument at all and passes false as uncommittedSnapshot.
		/// </summary>
		public AnlagenPreisindexSet GetList()
		{
			return AnlagenPreisindexSet.Fetch(this.Adapter, false);
		}

		public AnlagenPreisindexSet GetList(bool uncommittedSnapshot)
		{
			return AnlagenPreisindexSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
