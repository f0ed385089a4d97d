/*
 * Provides records keyed by a vertreternummer string and an Int16 mandant, forwarding every call
 * with the Adapter from the EntityFactory base to VertreterItem or VertreterSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VertreterFactory : EntityFactory<VertreterItem, VertreterSet>
	{
		public VertreterFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VertreterItem Create(string vertreternummer, Int16 mandant)
		{
			return VertreterItem.Create(Adapter, vertreternummer, mandant);
		}

		public VertreterItem GetItem(string vertreternummer, Int16 mandant)
		{
			return VertreterItem.Fetch(Adapter, vertreternummer, mandant);
		}

		public VertreterItem GetItem(string vertreternummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return VertreterItem.Fetch(Adapter, vertreternummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(string vertreternummer, Int16 mandant)
		{
			return VertreterItem.Delete(Adapter, vertreternummer, mandant);
		}

		/// <summary>
		/// mandant is the only filter this factory offers for lists.
		/// </summary>
		public VertreterSet GetList(Int16 mandant)
		{
			return VertreterSet.Fetch(Adapter, mandant);
		}

		public VertreterSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VertreterSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
