/*
 * Forwards key values and the inherited Adapter to the static members of
 * MandantenPeriodenPlanungItem and MandantenPeriodenPlanungSet and returns their results as is.
 * Items use the key jahr, periode, mandant, and lists use mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MandantenPeriodenPlanungFactory : EntityFactory<MandantenPeriodenPlanungItem, MandantenPeriodenPlanungSet>
	{
		public MandantenPeriodenPlanungFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The three short parameters come in the order jahr, periode, mandant, and the compiler
		/// does not catch them if they are swapped.
		/// </summary>
		public MandantenPeriodenPlanungItem Create(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenPlanungItem.Create(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenPlanungItem GetItem(short jahr, short periode, short mandant)
		{
			// Fixed to uncommittedSnapshot false; call the next overload to choose it.
			return MandantenPeriodenPlanungItem.Fetch(Adapter, jahr, periode, mandant, false);
		}

		public MandantenPeriodenPlanungItem GetItem(short jahr, short periode, short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenPlanungItem.Fetch(Adapter, jahr, periode, mandant, uncommittedSnapshot);
		}

		public bool Delete(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenPlanungItem.Delete(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenPlanungSet GetList(short mandant)
		{
			return MandantenPeriodenPlanungSet.Fetch(Adapter,  mandant, false);
		}

		public MandantenPeriodenPlanungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenPlanungSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
