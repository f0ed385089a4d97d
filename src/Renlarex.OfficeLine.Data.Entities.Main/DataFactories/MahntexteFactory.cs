/*
 * Forwards key values and the inherited Adapter to the static members of MahntexteItem and
 * MahntexteSet and returns their results unchanged. Items are keyed by mahnstufe, sprache and
 * mandant, and lists by mandant only.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MahntexteFactory : EntityFactory<MahntexteItem, MahntexteSet>
	{
		public MahntexteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MahntexteItem Create(short mahnstufe, string sprache, short mandant)
		{
			return MahntexteItem.Create(Adapter, mahnstufe, sprache, mandant);
		}

		public MahntexteItem GetItem(short mahnstufe, string sprache, short mandant)
		{
			// Fixed to uncommittedSnapshot false: GetItem(2, sprache, 1) calls Fetch(Adapter, 2,
			// sprache, 1, false).
			return MahntexteItem.Fetch(Adapter, mahnstufe, sprache, mandant, false);
		}

		public MahntexteItem GetItem(short mahnstufe, string sprache, short mandant, bool uncommittedSnapshot)
		{
			return MahntexteItem.Fetch(Adapter, mahnstufe, sprache, mandant, uncommittedSnapshot);
		}

		public bool Delete(short mahnstufe, string sprache, short mandant)
		{
			// sprache is passed through without any check.
			return MahntexteItem.Delete(Adapter, mahnstufe, sprache, mandant);
		}

		public MahntexteSet GetList(short mandant)
		{
			return MahntexteSet.Fetch(Adapter,  mandant, false);
		}

		public MahntexteSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MahntexteSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
