/*
 * Serves text records keyed by variante, an Int16 mandant and a sprache string, forwarding every
 * call with the inherited Adapter to VariantenTexteItem or VariantenTexteSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VariantenTexteFactory : EntityFactory<VariantenTexteItem, VariantenTexteSet>
	{
		public VariantenTexteFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VariantenTexteItem Create(string variante, Int16 mandant, string sprache)
		{
			return VariantenTexteItem.Create(Adapter, variante, mandant, sprache);
		}

		public VariantenTexteItem GetItem(string variante, Int16 mandant, string sprache)
		{
			return VariantenTexteItem.Fetch(Adapter, variante, mandant, sprache);
		}

		public VariantenTexteItem GetItem(string variante, Int16 mandant, string sprache, bool uncommittedSnapshot)
		{
			return VariantenTexteItem.Fetch(Adapter, variante, mandant, sprache, uncommittedSnapshot);
		}

		public bool Delete(string variante, Int16 mandant, string sprache)
		{
			return VariantenTexteItem.Delete(Adapter, variante, mandant, sprache);
		}

		public VariantenTexteSet GetList(Int16 mandant)
		{
			return VariantenTexteSet.Fetch(Adapter, mandant);
		}

		public VariantenTexteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenTexteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters by variante within a mandant and takes no sprache argument.
		/// </summary>
		public VariantenTexteSet GetList(string variante, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenTexteSet.Fetch(Adapter, variante, mandant, uncommittedSnapshot);
		}
	}
}
