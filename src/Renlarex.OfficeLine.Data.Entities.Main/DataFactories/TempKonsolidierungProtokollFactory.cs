/*
 * Forwards create, fetch, delete and list calls for TempKonsolidierungProtokollItem and
 * TempKonsolidierungProtokollSet to their static members, adding the inherited Adapter as the
 * first argument. An item is named by ten values: connID, datenbankMandant, quellePlanung,
 * periode, ktoTyp, quelleKto, quelleWKz, quelleKstArt, anlagenbuchung and quelleJournal. Every
 * single-item method passes these through in that order. The list methods pass none of these key
 * values to the set's Fetch, only the uncommittedSnapshot flag.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempKonsolidierungProtokollItem
	/// </summary>
	public class TempKonsolidierungProtokollFactory : EntityFactory<TempKonsolidierungProtokollItem, TempKonsolidierungProtokollSet>
	{
		public TempKonsolidierungProtokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempKonsolidierungProtokollItem
		/// </summary>
		public TempKonsolidierungProtokollItem Create(int connID, string datenbankMandant, short quellePlanung, int periode, short ktoTyp, string quelleKto, string quelleWKz, string quelleKstArt, short anlagenbuchung, short quelleJournal)
		{
			// Four of the ten key values are strings and the rest are int or short. C# binds
			// arguments by position, so swapping two values of the same type, such as quelleKto
			// and quelleWKz, would still compile but pass the wrong values.
			return TempKonsolidierungProtokollItem.Create(Adapter, connID, datenbankMandant, quellePlanung, periode, ktoTyp, quelleKto, quelleWKz, quelleKstArt, anlagenbuchung, quelleJournal);
		}

		/// <summary>
		/// Get a specific TempKonsolidierungProtokollItem
		/// </summary>
		public TempKonsolidierungProtokollItem GetItem(int connID, string datenbankMandant, short quellePlanung, int periode, short ktoTyp, string quelleKto, string quelleWKz, string quelleKstArt, short anlagenbuchung, short quelleJournal)
		{
			// Same as the overload below with uncommittedSnapshot false.
			return TempKonsolidierungProtokollItem.Fetch(Adapter, connID, datenbankMandant, quellePlanung, periode, ktoTyp, quelleKto, quelleWKz, quelleKstArt, anlagenbuchung, quelleJournal, false);
		}

		/// <summary>
		/// Get a specific TempKonsolidierungProtokollItem
		/// </summary>
		public TempKonsolidierungProtokollItem GetItem(int connID, string datenbankMandant, short quellePlanung, int periode, short ktoTyp, string quelleKto, string quelleWKz, string quelleKstArt, short anlagenbuchung, short quelleJournal, bool uncommittedSnapshot)
		{
			return TempKonsolidierungProtokollItem.Fetch(Adapter, connID, datenbankMandant, quellePlanung, periode, ktoTyp, quelleKto, quelleWKz, quelleKstArt, anlagenbuchung, quelleJournal, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempKonsolidierungProtokollItem
		/// </summary>
		public bool Delete(int connID, string datenbankMandant, short quellePlanung, int periode, short ktoTyp, string quelleKto, string quelleWKz, string quelleKstArt, short anlagenbuchung, short quelleJournal)
		{
			// Returns the bool from the item's Delete as is.
			return TempKonsolidierungProtokollItem.Delete(Adapter, connID, datenbankMandant, quellePlanung, periode, ktoTyp, quelleKto, quelleWKz, quelleKstArt, anlagenbuchung, quelleJournal);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKonsolidierungProtokollSet GetList()
		{
			// Same as GetList(false).
			return TempKonsolidierungProtokollSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempKonsolidierungProtokollSet GetList(bool uncommittedSnapshot)
		{
			return TempKonsolidierungProtokollSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
