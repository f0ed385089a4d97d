/*
 * Provides records keyed by a variante string and an Int16 mandant, forwarding each call with the
 * Adapter from the EntityFactory base to VariantenItem or VariantenSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VariantenFactory : EntityFactory<VariantenItem, VariantenSet>
	{
		public VariantenFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VariantenItem Create(string variante, Int16 mandant)
		{
			return VariantenItem.Create(Adapter, variante, mandant);
		}

		public VariantenItem GetItem(string variante, Int16 mandant)
		{
			return VariantenItem.Fetch(Adapter, variante, mandant);
		}

		public VariantenItem GetItem(string variante, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenItem.Fetch(Adapter, variante, mandant, uncommittedSnapshot);
		}

		public bool Delete(string variante, Int16 mandant)
		{
			return VariantenItem.Delete(Adapter, variante, mandant);
		}

		public VariantenSet GetList(Int16 mandant)
		{
			return VariantenSet.Fetch(Adapter, mandant);
		}

		public VariantenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
