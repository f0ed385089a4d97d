/*
 * Forwards key values and the inherited Adapter to the static members of
 * MandantenPeriodenArchivItem and MandantenPeriodenArchivSet. It has the same key shape as
 * MandantenPeriodenFactory and MandantenPeriodenPlanungFactory: jahr, periode and mandant for
 * items, and mandant for lists.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class MandantenPeriodenArchivFactory : EntityFactory<MandantenPeriodenArchivItem, MandantenPeriodenArchivSet>
	{
		public MandantenPeriodenArchivFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// All three key values are short, so the compiler cannot catch a swapped jahr and periode;
		/// GetItem(10, 3, 1) and GetItem(3, 10, 1) both compile and address different keys.
		/// </summary>
		public MandantenPeriodenArchivItem Create(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenArchivItem.Create(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenArchivItem GetItem(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenArchivItem.Fetch(Adapter, jahr, periode, mandant, false);
		}

		public MandantenPeriodenArchivItem GetItem(short jahr, short periode, short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenArchivItem.Fetch(Adapter, jahr, periode, mandant, uncommittedSnapshot);
		}

		public bool Delete(short jahr, short periode, short mandant)
		{
			return MandantenPeriodenArchivItem.Delete(Adapter, jahr, periode, mandant);
		}

		public MandantenPeriodenArchivSet GetList(short mandant)
		{
			return MandantenPeriodenArchivSet.Fetch(Adapter,  mandant, false);
		}

		public MandantenPeriodenArchivSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return MandantenPeriodenArchivSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
