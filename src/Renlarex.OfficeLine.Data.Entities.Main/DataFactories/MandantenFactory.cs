/*
 * Forwards key values and the inherited Adapter to the static members of MandantenItem and
 * MandantenSet. Items are keyed by eigenschaft, jahr, mandant and partnerId. Lists are keyed only
 * by mandant, so GetList cannot narrow by jahr.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MandantenFactory : EntityFactory<MandantenItem, MandantenSet>
	{
		public MandantenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// jahr and mandant are both short; passing them in the wrong order compiles and targets a
		/// different key.
		/// </summary>
		public MandantenItem Create(int eigenschaft, short jahr, short mandant, string partnerId)
		{
			return MandantenItem.Create(Adapter, eigenschaft, jahr, mandant, partnerId);
		}

		public MandantenItem GetItem(int eigenschaft, short jahr, short mandant, string partnerId)
		{
			// Uses uncommittedSnapshot false.
			return MandantenItem.Fetch(Adapter, eigenschaft, jahr, mandant, partnerId, false);
		}

		public MandantenItem GetItem(int eigenschaft, short jahr, short mandant, string partnerId, bool uncommittedSnapshot)
		{
			return MandantenItem.Fetch(Adapter, eigenschaft, jahr, mandant, partnerId, uncommittedSnapshot);
		}

		public bool Delete(int eigenschaft, short jahr, short mandant, string partnerId)
		{
			return MandantenItem.Delete(Adapter, eigenschaft, jahr, mandant, partnerId);
		}

		public MandantenSet GetList(short mandant)
		{
			return MandantenSet.Fetch(Adapter,  mandant, false);
		}

		public MandantenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MandantenSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
