/*
 * Handles text records keyed by an int auspraegungID, an Int16 mandant and a sprache string. Every
 * method forwards its arguments in that order, after the inherited Adapter, to
 * VariantenAuspraegungenTexteItem or VariantenAuspraegungenTexteSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VariantenAuspraegungenTexteFactory : EntityFactory<VariantenAuspraegungenTexteItem, VariantenAuspraegungenTexteSet>
	{
		public VariantenAuspraegungenTexteFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VariantenAuspraegungenTexteItem Create(int auspraegungID, Int16 mandant, string sprache)
		{
			return VariantenAuspraegungenTexteItem.Create(Adapter, auspraegungID, mandant, sprache);
		}

		public VariantenAuspraegungenTexteItem GetItem(int auspraegungID, Int16 mandant, string sprache)
		{
			return VariantenAuspraegungenTexteItem.Fetch(Adapter, auspraegungID, mandant, sprache);
		}

		public VariantenAuspraegungenTexteItem GetItem(int auspraegungID, Int16 mandant, string sprache, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenTexteItem.Fetch(Adapter, auspraegungID, mandant, sprache, uncommittedSnapshot);
		}

		public bool Delete(int auspraegungID, Int16 mandant, string sprache)
		{
			return VariantenAuspraegungenTexteItem.Delete(Adapter, auspraegungID, mandant, sprache);
		}

		public VariantenAuspraegungenTexteSet GetList(Int16 mandant)
		{
			return VariantenAuspraegungenTexteSet.Fetch(Adapter, mandant);
		}

		public VariantenAuspraegungenTexteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenTexteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters by auspraegungID within a mandant and takes no sprache argument.
		/// </summary>
		public VariantenAuspraegungenTexteSet GetList(int auspraegungID, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenTexteSet.Fetch(Adapter, auspraegungID, mandant, uncommittedSnapshot);
		}
	}
}
