/*
 * Forwards key values and the inherited Adapter to the static Create, Fetch and Delete of
 * LohnartenItem and to LohnartenSet.Fetch. Items are identified by the string lohnartennummer
 * together with mandant, and lists are chosen by mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class LohnartenFactory : EntityFactory<LohnartenItem, LohnartenSet>
	{
		public LohnartenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public LohnartenItem Create(string lohnartennummer, short mandant)
		{
			return LohnartenItem.Create(Adapter, lohnartennummer, mandant);
		}

		public LohnartenItem GetItem(string lohnartennummer, short mandant)
		{
			// uncommittedSnapshot is fixed to false here, so GetItem(nummer, 1) becomes
			// Fetch(Adapter, nummer, 1, false).
			return LohnartenItem.Fetch(Adapter, lohnartennummer, mandant, false);
		}

		public LohnartenItem GetItem(string lohnartennummer, short mandant, bool uncommittedSnapshot)
		{
			return LohnartenItem.Fetch(Adapter, lohnartennummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(string lohnartennummer, short mandant)
		{
			return LohnartenItem.Delete(Adapter, lohnartennummer, mandant);
		}

		public LohnartenSet GetList(short mandant)
		{
			return LohnartenSet.Fetch(Adapter,  mandant, false);
		}

		public LohnartenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return LohnartenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
