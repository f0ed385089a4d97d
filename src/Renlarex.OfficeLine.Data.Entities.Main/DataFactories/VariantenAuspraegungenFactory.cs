/*
 * Manages records keyed by an int auspraegungID and an Int16 mandant, forwarding each call with
 * the inherited Adapter to VariantenAuspraegungenItem or VariantenAuspraegungenSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VariantenAuspraegungenFactory : EntityFactory<VariantenAuspraegungenItem, VariantenAuspraegungenSet>
	{
		public VariantenAuspraegungenFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VariantenAuspraegungenItem Create(int auspraegungID, Int16 mandant)
		{
			return VariantenAuspraegungenItem.Create(Adapter, auspraegungID, mandant);
		}

		public VariantenAuspraegungenItem GetItem(int auspraegungID, Int16 mandant)
		{
			return VariantenAuspraegungenItem.Fetch(Adapter, auspraegungID, mandant);
		}

		public VariantenAuspraegungenItem GetItem(int auspraegungID, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenItem.Fetch(Adapter, auspraegungID, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the bool from VariantenAuspraegungenItem.Delete as is.
		/// </summary>
		public bool Delete(int auspraegungID, Int16 mandant)
		{
			return VariantenAuspraegungenItem.Delete(Adapter, auspraegungID, mandant);
		}

		public VariantenAuspraegungenSet GetList(Int16 mandant)
		{
			return VariantenAuspraegungenSet.Fetch(Adapter, mandant);
		}

		public VariantenAuspraegungenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Lists by a variante string within one mandant; the Varianten factory uses this same pair
		/// as its key, so a VariantenItem's key values can be passed here directly.
		/// </summary>
		public VariantenAuspraegungenSet GetList(string variante, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAuspraegungenSet.Fetch(Adapter, variante, mandant, uncommittedSnapshot);
		}
	}
}
