/*
 * Routes calls for ArtikelKundenItem and ArtikelKundenSet to their static methods with the Adapter
 * inherited from EntityFactory. An item is named by kunde, artikelnummer, mandant and
 * auspraegungID. Besides the per-mandant list, there are lists narrowed by article and
 * auspraegungID or by kunde.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelKundenFactory : EntityFactory<ArtikelKundenItem, ArtikelKundenSet>
	{
		public ArtikelKundenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// kunde and artikelnummer are both String and passed by position. Exchanging them compiles
		/// but hands ArtikelKundenItem.Create the values in swapped slots.
		/// </summary>
		public ArtikelKundenItem Create(String kunde, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			return ArtikelKundenItem.Create(Adapter,  kunde, artikelnummer, mandant, auspraegungID);
		}

		public ArtikelKundenItem GetItem(String kunde, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			return ArtikelKundenItem.Fetch(Adapter,  kunde, artikelnummer, mandant, auspraegungID, false);
		}
		public ArtikelKundenItem GetItem(String kunde, String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelKundenItem.Fetch(Adapter,  kunde, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}

		public bool Delete(String kunde, String artikelnummer, Int16 mandant, Int32 auspraegungID)
		{
			return ArtikelKundenItem.Delete(Adapter,  kunde, artikelnummer, mandant, auspraegungID);
		}
		public ArtikelKundenSet GetList(Int16 mandant)
		{
			return ArtikelKundenSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelKundenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelKundenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Requires uncommittedSnapshot explicitly and forwards to
		/// ArtikelKundenSet.FetchByArtikelVarianten.
		/// </summary>
		public ArtikelKundenSet GetListByArtikelVarianten(String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelKundenSet.FetchByArtikelVarianten(Adapter, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}

		/// <summary>
		/// The kunde argument is the only filter besides mandant, and it is passed to
		/// ArtikelKundenSet.FetchByKontokorrent.
		/// </summary>
		public ArtikelKundenSet GetListByKontokorrent(String kunde, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelKundenSet.FetchByKontokorrent(Adapter, kunde, mandant, uncommittedSnapshot);
		}
	}
}
