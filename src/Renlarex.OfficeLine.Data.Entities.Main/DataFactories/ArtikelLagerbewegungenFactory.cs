/*
 * Forwards create, fetch, delete and list calls for ArtikelLagerbewegungenItem and
 * ArtikelLagerbewegungenSet to their static methods, passing the inherited Adapter. The key
 * includes a DateTime letzteBewegung, so GetItem and Delete need that value along with
 * artikelnummer, platzID, auspraegungID and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelLagerbewegungenFactory : EntityFactory<ArtikelLagerbewegungenItem, ArtikelLagerbewegungenSet>
	{
		public ArtikelLagerbewegungenFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// platzID and auspraegungID are both Int32 and separated only by letzteBewegung. The order
		/// must match ArtikelLagerbewegungenItem.Create.
		/// </summary>
		public ArtikelLagerbewegungenItem Create(String artikelnummer, Int32 platzID, DateTime letzteBewegung, Int32 auspraegungID, Int16 mandant)
		{
			return ArtikelLagerbewegungenItem.Create(Adapter,  artikelnummer, platzID, letzteBewegung, auspraegungID, mandant);
		}

		public ArtikelLagerbewegungenItem GetItem(String artikelnummer, Int32 platzID, DateTime letzteBewegung, Int32 auspraegungID, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return ArtikelLagerbewegungenItem.Fetch(Adapter,  artikelnummer, platzID, letzteBewegung, auspraegungID, mandant, false);
		}
		public ArtikelLagerbewegungenItem GetItem(String artikelnummer, Int32 platzID, DateTime letzteBewegung, Int32 auspraegungID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLagerbewegungenItem.Fetch(Adapter,  artikelnummer, platzID, letzteBewegung, auspraegungID, mandant, uncommittedSnapshot);
		}

		public bool Delete(String artikelnummer, Int32 platzID, DateTime letzteBewegung, Int32 auspraegungID, Int16 mandant)
		{
			// Passes back the bool from ArtikelLagerbewegungenItem.Delete unchanged.
			return ArtikelLagerbewegungenItem.Delete(Adapter,  artikelnummer, platzID, letzteBewegung, auspraegungID, mandant);
		}
		public ArtikelLagerbewegungenSet GetList(Int16 mandant)
		{
			// Lists narrow only by mandant.
			return ArtikelLagerbewegungenSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelLagerbewegungenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelLagerbewegungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
