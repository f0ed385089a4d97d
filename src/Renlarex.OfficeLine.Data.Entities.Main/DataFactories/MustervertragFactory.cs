/*
 * Wraps the static members of MustervertragItem and MustervertragSet, supplying the inherited
 * Adapter. Items are keyed by the int mustervertragsnummer and mandant, and lists by mandant
 * alone.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MustervertragFactory : EntityFactory<MustervertragItem, MustervertragSet>
	{
		/// <summary>
		/// The adapter is handed only to the base constructor and is read back through the
		/// inherited Adapter property.
		/// </summary>
		public MustervertragFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		public MustervertragItem Create(int mustervertragsnummer, short mandant)
		{
			return MustervertragItem.Create(Adapter, mustervertragsnummer, mandant);
		}

		public MustervertragItem GetItem(int mustervertragsnummer, short mandant)
		{
			// Uses uncommittedSnapshot false, so GetItem(7, 1) calls Fetch(Adapter, 7, 1, false).
			return MustervertragItem.Fetch(Adapter, mustervertragsnummer, mandant, false);
		}

		public MustervertragItem GetItem(int mustervertragsnummer, short mandant, bool uncommittedSnapshot)
		{
			return MustervertragItem.Fetch(Adapter, mustervertragsnummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(int mustervertragsnummer, short mandant)
		{
			// The bool comes straight from MustervertragItem.Delete.
			return MustervertragItem.Delete(Adapter, mustervertragsnummer, mandant);
		}

		public MustervertragSet GetList(short mandant)
		{
			return MustervertragSet.Fetch(Adapter,  mandant, false);
		}

		public MustervertragSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MustervertragSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
