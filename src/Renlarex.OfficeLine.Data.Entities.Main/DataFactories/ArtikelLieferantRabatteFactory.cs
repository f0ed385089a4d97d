/*
 * Wraps the static Create, Fetch and Delete of ArtikelLieferantRabatteItem and the Fetch overloads
 * of ArtikelLieferantRabatteSet, handing each the Adapter inherited from EntityFactory. A row is
 * keyed by lieferant, artikelnummer, mandant, auspraegungID and the Decimal abMenge. The narrower
 * GetList omits only abMenge.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelLieferantRabatteFactory : EntityFactory<ArtikelLieferantRabatteItem, ArtikelLieferantRabatteSet>
	{
		public ArtikelLieferantRabatteFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Arguments keep their order. The two String keys lieferant and artikelnummer can be
		/// swapped without a compile error.
		/// </summary>
		public ArtikelLieferantRabatteItem Create(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			return ArtikelLieferantRabatteItem.Create(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge);
		}

		public ArtikelLieferantRabatteItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			// Passes false as uncommittedSnapshot.
			return ArtikelLieferantRabatteItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge, false);
		}
		public ArtikelLieferantRabatteItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge, bool uncommittedSnapshot)
		{
			return ArtikelLieferantRabatteItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge, uncommittedSnapshot);
		}

		/// <summary>
		/// The bool comes straight from ArtikelLieferantRabatteItem.Delete.
		/// </summary>
		public bool Delete(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			return ArtikelLieferantRabatteItem.Delete(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge);
		}
		public ArtikelLieferantRabatteSet GetList(Int16 mandant)
		{
			return ArtikelLieferantRabatteSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelLieferantRabatteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLieferantRabatteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Requires an explicit uncommittedSnapshot and forwards lieferant, artikelnummer, mandant
		/// and auspraegungID to ArtikelLieferantRabatteSet.Fetch.
		/// </summary>
		public ArtikelLieferantRabatteSet GetList(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelLieferantRabatteSet.Fetch(Adapter, lieferant, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}
	}
}
