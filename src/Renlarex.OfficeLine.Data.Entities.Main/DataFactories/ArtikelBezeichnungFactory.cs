/*
 * Delegates create, fetch, delete and list calls for ArtikelBezeichnungItem and
 * ArtikelBezeichnungSet to their static members, always passing the inherited Adapter. Besides the
 * per-mandant list, it offers a second list that is also filtered by artikelnummer.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelBezeichnungFactory : EntityFactory<ArtikelBezeichnungItem, ArtikelBezeichnungSet>
	{
		public ArtikelBezeichnungFactory(IEntityAdapter adapter) : base(adapter) { }

		public ArtikelBezeichnungItem Create(String artikelnummer, Int16 mandant, String sprache)
		{
			return ArtikelBezeichnungItem.Create(Adapter,  artikelnummer, mandant, sprache);
		}

		public ArtikelBezeichnungItem GetItem(String artikelnummer, Int16 mandant, String sprache)
		{
			// Same as the next overload, with uncommittedSnapshot set to false.
			return ArtikelBezeichnungItem.Fetch(Adapter,  artikelnummer, mandant, sprache, false);
		}
		public ArtikelBezeichnungItem GetItem(String artikelnummer, Int16 mandant, String sprache, bool uncommittedSnapshot)
		{
			return ArtikelBezeichnungItem.Fetch(Adapter,  artikelnummer, mandant, sprache, uncommittedSnapshot);
		}

		public bool Delete(String artikelnummer, Int16 mandant, String sprache)
		{
			return ArtikelBezeichnungItem.Delete(Adapter,  artikelnummer, mandant, sprache);
		}
		public ArtikelBezeichnungSet GetList(Int16 mandant)
		{
			return ArtikelBezeichnungSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelBezeichnungSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelBezeichnungSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// This overload has no default for uncommittedSnapshot, so callers must pass it. It hands
		/// artikelnummer to ArtikelBezeichnungSet.Fetch along with mandant.
		/// </summary>
		public ArtikelBezeichnungSet GetList(String artikelnummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelBezeichnungSet.Fetch(Adapter, artikelnummer, mandant, uncommittedSnapshot);
		}
	}
}
