/*
 * Delegates create, fetch, delete and list calls for ArtikelLieferantPreiseItem and
 * ArtikelLieferantPreiseSet to their static methods, passing the inherited Adapter. The item key
 * ends in a Decimal abMenge after lieferant, artikelnummer, mandant and auspraegungID. The wider
 * GetList drops only abMenge from that key.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelLieferantPreiseFactory : EntityFactory<ArtikelLieferantPreiseItem, ArtikelLieferantPreiseSet>
	{
		public ArtikelLieferantPreiseFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// All five values are forwarded in the same order. lieferant and artikelnummer share a
		/// type, so a swap still compiles.
		/// </summary>
		public ArtikelLieferantPreiseItem Create(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			return ArtikelLieferantPreiseItem.Create(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge);
		}

		public ArtikelLieferantPreiseItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			// uncommittedSnapshot defaults to false in this overload.
			return ArtikelLieferantPreiseItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge, false);
		}
		public ArtikelLieferantPreiseItem GetItem(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge, bool uncommittedSnapshot)
		{
			return ArtikelLieferantPreiseItem.Fetch(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge, uncommittedSnapshot);
		}

		public bool Delete(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, Decimal abMenge)
		{
			return ArtikelLieferantPreiseItem.Delete(Adapter,  lieferant, artikelnummer, mandant, auspraegungID, abMenge);
		}
		public ArtikelLieferantPreiseSet GetList(Int16 mandant)
		{
			return ArtikelLieferantPreiseSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelLieferantPreiseSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLieferantPreiseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// This overload has no default flag, so callers must choose uncommittedSnapshot. It
		/// returns the ArtikelLieferantPreiseSet.Fetch result for one lieferant, article and
		/// auspraegungID.
		/// </summary>
		public ArtikelLieferantPreiseSet GetList(String lieferant, String artikelnummer, Int16 mandant, Int32 auspraegungID, bool uncommittedSnapshot)
		{
			return ArtikelLieferantPreiseSet.Fetch(Adapter, lieferant, artikelnummer, mandant, auspraegungID, uncommittedSnapshot);
		}
	}
}
