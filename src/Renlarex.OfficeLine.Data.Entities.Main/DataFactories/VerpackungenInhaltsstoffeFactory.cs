/*
 * Handles records keyed by a verpackung string, an inhaltsstoff string and an Int16 mandant,
 * passing each call with the inherited Adapter to VerpackungenInhaltsstoffeItem or
 * VerpackungenInhaltsstoffeSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VerpackungenInhaltsstoffeFactory : EntityFactory<VerpackungenInhaltsstoffeItem, VerpackungenInhaltsstoffeSet>
	{
		public VerpackungenInhaltsstoffeFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VerpackungenInhaltsstoffeItem Create(string verpackung, string inhaltsstoff, Int16 mandant)
		{
			return VerpackungenInhaltsstoffeItem.Create(Adapter, verpackung, inhaltsstoff, mandant);
		}

		public VerpackungenInhaltsstoffeItem GetItem(string verpackung, string inhaltsstoff, Int16 mandant)
		{
			return VerpackungenInhaltsstoffeItem.Fetch(Adapter, verpackung, inhaltsstoff, mandant);
		}

		public VerpackungenInhaltsstoffeItem GetItem(string verpackung, string inhaltsstoff, Int16 mandant, bool uncommittedSnapshot)
		{
			return VerpackungenInhaltsstoffeItem.Fetch(Adapter, verpackung, inhaltsstoff, mandant, uncommittedSnapshot);
		}

		public bool Delete(string verpackung, string inhaltsstoff, Int16 mandant)
		{
			return VerpackungenInhaltsstoffeItem.Delete(Adapter, verpackung, inhaltsstoff, mandant);
		}

		/// <summary>
		/// There is no list per verpackung; mandant is the only filter.
		/// </summary>
		public VerpackungenInhaltsstoffeSet GetList(Int16 mandant)
		{
			return VerpackungenInhaltsstoffeSet.Fetch(Adapter, mandant);
		}

		public VerpackungenInhaltsstoffeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VerpackungenInhaltsstoffeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
