/*
 * Forwards key values and the inherited Adapter to the static members of NakaErfassungItem and
 * NakaErfassungSet without checks. Items are keyed by naKaID and mandant, and lists by mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class NakaErfassungFactory : EntityFactory<NakaErfassungItem, NakaErfassungSet>
	{
		public NakaErfassungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public NakaErfassungItem Create(int naKaID, short mandant)
		{
			return NakaErfassungItem.Create(Adapter, naKaID, mandant);
		}

		public NakaErfassungItem GetItem(int naKaID, short mandant)
		{
			// Fixed to uncommittedSnapshot false; GetItem(4, 1) calls Fetch(Adapter, 4, 1, false).
			return NakaErfassungItem.Fetch(Adapter, naKaID, mandant, false);
		}

		public NakaErfassungItem GetItem(int naKaID, short mandant, bool uncommittedSnapshot)
		{
			return NakaErfassungItem.Fetch(Adapter, naKaID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int naKaID, short mandant)
		{
			// The result is the bool from NakaErfassungItem.Delete as returned.
			return NakaErfassungItem.Delete(Adapter, naKaID, mandant);
		}

		public NakaErfassungSet GetList(short mandant)
		{
			return NakaErfassungSet.Fetch(Adapter,  mandant, false);
		}

		public NakaErfassungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return NakaErfassungSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
