/*
 * Passes calls for ArtikelLieferantItem and ArtikelLieferantSet through to their static methods
 * with the Adapter inherited from EntityFactory. Items are keyed by lieferant, artikelnummer,
 * mandant and auspraegungID. Lists come per mandant, per article variant or per lieferant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelLieferantFactory : EntityFactory<ArtikelLieferantItem, ArtikelLieferantSet>
	{
		public ArtikelLieferantFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// lieferant and artikelnummer are both String and passed by position. Swapping them
		/// compiles, and ArtikelLieferantItem.Create then receives them in the wrong slots.
		/// </summary>
		public ArtikelLieferantItem Create(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			return ArtikelLieferantItem.Create(Adapter,  lieferant, artikelnummer, mandant, auspraegungID);
		}

		public ArtikelLieferantItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			// Same as the next overload, with uncommittedSnapshot set to false.
			return ArtikelLieferantItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, false);
		}
		public ArtikelLieferantItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelLieferantItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}

		public bool Delete(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			return ArtikelLieferantItem.Delete(Adapter,  lieferant, artikelnummer, mandant, auspraegungID);
		}
		public ArtikelLieferantSet GetList(Int16 mandant)
		{
			return ArtikelLieferantSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelLieferantSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLieferantSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// No lieferant filter here: only artikelnummer, mandant and auspraegungID go to
		/// ArtikelLieferantSet.FetchByArtikelVarianten.
		/// </summary>
		public ArtikelLieferantSet GetListByArtikelVarianten(String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelLieferantSet.FetchByArtikelVarianten(Adapter, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters by lieferant and mandant only, through ArtikelLieferantSet.FetchByKontokorrent.
		/// </summary>
		public ArtikelLieferantSet GetListByKontokorrent(String lieferant, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLieferantSet.FetchByKontokorrent(Adapter, lieferant, mandant, uncommittedSnapshot);
		}
	}
}
