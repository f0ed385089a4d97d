/*
 * Delegates to the static members of NummernkreiseItem and NummernkreiseSet with the inherited
 * Adapter. Items are keyed in the order mandant, nummernkreis, belegjahr, with mandant first as in
 * LiquiditaetsInfoPlanungFactory, and lists are selected by mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class NummernkreiseFactory : EntityFactory<NummernkreiseItem, NummernkreiseSet>
	{
		public NummernkreiseFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// mandant and belegjahr are both short, so swapping them compiles but addresses another
		/// key.
		/// </summary>
		public NummernkreiseItem Create(short mandant, string nummernkreis, short belegjahr)
		{
			return NummernkreiseItem.Create(Adapter, mandant, nummernkreis, belegjahr);
		}

		public NummernkreiseItem GetItem(short mandant, string nummernkreis, short belegjahr)
		{
			// Passes uncommittedSnapshot false.
			return NummernkreiseItem.Fetch(Adapter, mandant, nummernkreis, belegjahr, false);
		}

		public NummernkreiseItem GetItem(short mandant, string nummernkreis, short belegjahr, bool uncommittedSnapshot)
		{
			return NummernkreiseItem.Fetch(Adapter, mandant, nummernkreis, belegjahr, uncommittedSnapshot);
		}

		public bool Delete(short mandant, string nummernkreis, short belegjahr)
		{
			// Returns the bool from NummernkreiseItem.Delete unchanged.
			return NummernkreiseItem.Delete(Adapter, mandant, nummernkreis, belegjahr);
		}

		public NummernkreiseSet GetList(short mandant)
		{
			return NummernkreiseSet.Fetch(Adapter,  mandant, false);
		}

		public NummernkreiseSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return NummernkreiseSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
