/*
 * Delegates operations on ArtikelgruppenItem and ArtikelgruppenSet to their static methods,
 * passing the Adapter inherited from EntityFactory. Here mandant comes first in the key, followed
 * by three String values: hauptartikelgruppe, artikelgruppe and vaterArtikelgruppe.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelgruppenFactory : EntityFactory<ArtikelgruppenItem, ArtikelgruppenSet>
	{
		public ArtikelgruppenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// The three String keys are passed by position, so mixing up hauptartikelgruppe,
		/// artikelgruppe and vaterArtikelgruppe compiles without any warning.
		/// </summary>
		public ArtikelgruppenItem Create(Int16 mandant, String hauptartikelgruppe, String artikelgruppe, String vaterArtikelgruppe)
		{
			return ArtikelgruppenItem.Create(Adapter,  mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe);
		}

		public ArtikelgruppenItem GetItem(Int16 mandant, String hauptartikelgruppe, String artikelgruppe, String vaterArtikelgruppe)
		{
			// Defaults uncommittedSnapshot to false.
			return ArtikelgruppenItem.Fetch(Adapter,  mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe, false);
		}
		public ArtikelgruppenItem GetItem(Int16 mandant, String hauptartikelgruppe, String artikelgruppe, String vaterArtikelgruppe, bool uncommittedSnapshot)
		{
			return ArtikelgruppenItem.Fetch(Adapter,  mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe, uncommittedSnapshot);
		}

		public bool Delete(Int16 mandant, String hauptartikelgruppe, String artikelgruppe, String vaterArtikelgruppe)
		{
			return ArtikelgruppenItem.Delete(Adapter,  mandant, hauptartikelgruppe, artikelgruppe, vaterArtikelgruppe);
		}
		public ArtikelgruppenSet GetList(Int16 mandant)
		{
			// Lists filter only by mandant.
			return ArtikelgruppenSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelgruppenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelgruppenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
