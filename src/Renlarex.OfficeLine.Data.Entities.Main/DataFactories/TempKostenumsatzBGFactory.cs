/*
 * Forwards Create, GetItem, Delete and GetList for TempKostenumsatzBGItem and
 * TempKostenumsatzBGSet to their static counterparts, adding the inherited Adapter in front. A
 * single item is keyed by ten values in the order kstStelle, saKto, periode, planung, kstTyp,
 * mandant, journal, connID, taskID, ebene, and every method keeps that order. GetList passes only
 * mandant. The overloads with uncommittedSnapshot pass that flag through, and the shorter ones
 * pass false.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempKostenumsatzBGItem
	/// </summary>
	public class TempKostenumsatzBGFactory : EntityFactory<TempKostenumsatzBGItem, TempKostenumsatzBGSet>
	{
		public TempKostenumsatzBGFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempKostenumsatzBGItem
		/// </summary>
		public TempKostenumsatzBGItem Create(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			// Six of the ten key values are short and two are int, all bound by position. A call
			// that swaps, for example, planung and kstTyp still compiles but passes the wrong
			// values.
			return TempKostenumsatzBGItem.Create(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene);
		}

		/// <summary>
		/// Get a specific TempKostenumsatzBGItem
		/// </summary>
		public TempKostenumsatzBGItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			return TempKostenumsatzBGItem.Fetch(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene, false);
		}

		/// <summary>
		/// Get a specific TempKostenumsatzBGItem
		/// </summary>
		public TempKostenumsatzBGItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene, bool uncommittedSnapshot)
		{
			return TempKostenumsatzBGItem.Fetch(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempKostenumsatzBGItem
		/// </summary>
		public bool Delete(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			// Passes the bool from the item's Delete straight back.
			return TempKostenumsatzBGItem.Delete(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKostenumsatzBGSet GetList(short mandant)
		{
			// mandant is the sixth key part of an item but the only key value the set's Fetch gets
			// here.
			return TempKostenumsatzBGSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKostenumsatzBGSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempKostenumsatzBGSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
