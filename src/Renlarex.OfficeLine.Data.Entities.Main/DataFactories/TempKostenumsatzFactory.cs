/*
 * Wraps the static members of TempKostenumsatzItem and TempKostenumsatzSet, inserting the
 * inherited Adapter as the first argument of each call. Items take a ten-part key, kstStelle,
 * saKto, periode, planung, kstTyp, mandant, journal, connID, taskID and ebene, passed on in
 * exactly this order. Lists take mandant alone. The signatures match TempKostenumsatzBGFactory
 * part for part, so both factories accept the same argument lists.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempKostenumsatzItem
	/// </summary>
	public class TempKostenumsatzFactory : EntityFactory<TempKostenumsatzItem, TempKostenumsatzSet>
	{
		public TempKostenumsatzFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempKostenumsatzItem
		/// </summary>
		public TempKostenumsatzItem Create(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			// Eight of the arguments are short or int and two are strings. C# binds them by
			// position, so swapping journal and taskID, for example, compiles and passes the wrong
			// values on.
			return TempKostenumsatzItem.Create(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene);
		}

		/// <summary>
		/// Get a specific TempKostenumsatzItem
		/// </summary>
		public TempKostenumsatzItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			// Same as the overload below with uncommittedSnapshot false.
			return TempKostenumsatzItem.Fetch(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene, false);
		}

		/// <summary>
		/// Get a specific TempKostenumsatzItem
		/// </summary>
		public TempKostenumsatzItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene, bool uncommittedSnapshot)
		{
			return TempKostenumsatzItem.Fetch(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempKostenumsatzItem
		/// </summary>
		public bool Delete(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
		{
			return TempKostenumsatzItem.Delete(Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, connID, taskID, ebene);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKostenumsatzSet GetList(short mandant)
		{
			// Only mandant reaches the set's Fetch, together with false for uncommittedSnapshot.
			return TempKostenumsatzSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKostenumsatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return TempKostenumsatzSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
