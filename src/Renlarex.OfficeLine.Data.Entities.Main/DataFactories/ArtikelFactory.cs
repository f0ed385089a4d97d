/*
 * Exposes ArtikelItem.Create, Fetch and Delete and ArtikelSet.Fetch through instance methods,
 * passing the Adapter that the constructor gives to the EntityFactory base. Items are keyed by
 * artikelnummer and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelFactory : EntityFactory<ArtikelItem, ArtikelSet>
	{
		public ArtikelFactory(IEntityAdapter adapter) : base(adapter) { }

		public ArtikelItem Create(String artikelnummer, Int16 mandant)
		{
			return ArtikelItem.Create(Adapter,  artikelnummer, mandant);
		}

		public ArtikelItem GetItem(String artikelnummer, Int16 mandant)
		{
			// Passes false for uncommittedSnapshot; the next overload lets the caller choose.
			return ArtikelItem.Fetch(Adapter,  artikelnummer, mandant, false);
		}
		public ArtikelItem GetItem(String artikelnummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelItem.Fetch(Adapter,  artikelnummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(String artikelnummer, Int16 mandant)
		{
			return ArtikelItem.Delete(Adapter,  artikelnummer, mandant);
		}
		public ArtikelSet GetList(Int16 mandant)
		{
			// Returns the ArtikelSet fetched for one mandant.
			return ArtikelSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
