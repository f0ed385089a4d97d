/*
 * Creates, loads, deletes and lists AnlagenItem records by forwarding each call, together with the
 * base class's Adapter, to static methods on AnlagenItem and AnlagenSet. An item is keyed by
 * anlage and then mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnlagenFactory : EntityFactory<AnlagenItem, AnlagenSet> {
		public AnlagenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnlagenItem Create(System.String anlage, Int16 mandant)
		{
			return AnlagenItem.Create(this.Adapter, anlage, mandant);
		}

		public AnlagenItem GetItem(System.String anlage, Int16 mandant)
		{
			return AnlagenItem.Fetch(this.Adapter, anlage, mandant, false);
		}

		public AnlagenItem GetItem(System.String anlage, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenItem.Fetch(this.Adapter, anlage, mandant, uncommittedSnapshot);
		}

		public bool Delete(System.String anlage, Int16 mandant)
		{
			return AnlagenItem.Delete(this.Adapter, anlage, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot, so GetList(m) makes the same call as GetList(m,
		/// false).
		/// </summary>
		public AnlagenSet GetList(Int16 mandant)
		{
			return AnlagenSet.Fetch(this.Adapter, mandant, false);
		}

		public AnlagenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
