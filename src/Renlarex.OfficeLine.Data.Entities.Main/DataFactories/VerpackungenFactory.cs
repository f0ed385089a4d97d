/*
 * Gives access to records keyed by a verpackung string and an Int16 mandant. Each call goes, with
 * the inherited Adapter, to VerpackungenItem or VerpackungenSet, and their result is returned.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VerpackungenFactory : EntityFactory<VerpackungenItem, VerpackungenSet>
	{
		public VerpackungenFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VerpackungenItem Create(string verpackung, Int16 mandant)
		{
			return VerpackungenItem.Create(Adapter, verpackung, mandant);
		}

		public VerpackungenItem GetItem(string verpackung, Int16 mandant)
		{
			return VerpackungenItem.Fetch(Adapter, verpackung, mandant);
		}

		public VerpackungenItem GetItem(string verpackung, Int16 mandant, bool uncommittedSnapshot)
		{
			return VerpackungenItem.Fetch(Adapter, verpackung, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the bool from VerpackungenItem.Delete without checking it.
		/// </summary>
		public bool Delete(string verpackung, Int16 mandant)
		{
			return VerpackungenItem.Delete(Adapter, verpackung, mandant);
		}

		/// <summary>
		/// Lists here are always per mandant; there is no unfiltered overload.
		/// </summary>
		public VerpackungenSet GetList(Int16 mandant)
		{
			return VerpackungenSet.Fetch(Adapter, mandant);
		}

		public VerpackungenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VerpackungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
