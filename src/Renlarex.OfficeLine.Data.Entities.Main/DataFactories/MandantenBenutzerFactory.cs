/*
 * Delegates to the static members of MandantenBenutzerItem and MandantenBenutzerSet, always adding
 * the inherited Adapter. An item key has four parts in the order eigenschaft, userName, mandant,
 * partnerId, and lists are chosen by mandant only.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MandantenBenutzerFactory : EntityFactory<MandantenBenutzerItem, MandantenBenutzerSet>
	{
		public MandantenBenutzerFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// userName and partnerId are both strings, so swapping them compiles but addresses a
		/// different key; keep this order in every call.
		/// </summary>
		public MandantenBenutzerItem Create(int eigenschaft, string userName, short mandant, string partnerId)
		{
			return MandantenBenutzerItem.Create(Adapter, eigenschaft, userName, mandant, partnerId);
		}

		public MandantenBenutzerItem GetItem(int eigenschaft, string userName, short mandant, string partnerId)
		{
			// Defaults uncommittedSnapshot to false.
			return MandantenBenutzerItem.Fetch(Adapter, eigenschaft, userName, mandant, partnerId, false);
		}

		public MandantenBenutzerItem GetItem(int eigenschaft, string userName, short mandant, string partnerId, bool uncommittedSnapshot)
		{
			return MandantenBenutzerItem.Fetch(Adapter, eigenschaft, userName, mandant, partnerId, uncommittedSnapshot);
		}

		public bool Delete(int eigenschaft, string userName, short mandant, string partnerId)
		{
			// The result is the bool from MandantenBenutzerItem.Delete, unchanged.
			return MandantenBenutzerItem.Delete(Adapter, eigenschaft, userName, mandant, partnerId);
		}

		public MandantenBenutzerSet GetList(short mandant)
		{
			return MandantenBenutzerSet.Fetch(Adapter,  mandant, false);
		}

		public MandantenBenutzerSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MandantenBenutzerSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
