/*
 * Hands create, fetch, delete and list requests for ArtikelbewertungMEKHistorieItem and
 * ArtikelbewertungMEKHistorieSet to their static members, passing the Adapter from the
 * EntityFactory base. Its key has the same shape as the KEK history factory: artikelnummer,
 * auspraegungID, datum and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelbewertungMEKHistorieFactory : EntityFactory<ArtikelbewertungMEKHistorieItem, ArtikelbewertungMEKHistorieSet>
	{
		public ArtikelbewertungMEKHistorieFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Parameters are forwarded by position. datum sits between auspraegungID and mandant here,
		/// so callers must follow that order.
		/// </summary>
		public ArtikelbewertungMEKHistorieItem Create(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			return ArtikelbewertungMEKHistorieItem.Create(Adapter,  artikelnummer, auspraegungID, datum, mandant);
		}

		public ArtikelbewertungMEKHistorieItem GetItem(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			// Passes false for uncommittedSnapshot.
			return ArtikelbewertungMEKHistorieItem.Fetch(Adapter,  artikelnummer, auspraegungID, datum, mandant, false);
		}
		public ArtikelbewertungMEKHistorieItem GetItem(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelbewertungMEKHistorieItem.Fetch(Adapter,  artikelnummer, auspraegungID, datum, mandant, uncommittedSnapshot);
		}

		public bool Delete(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			// The result is the bool that ArtikelbewertungMEKHistorieItem.Delete returns.
			return ArtikelbewertungMEKHistorieItem.Delete(Adapter,  artikelnummer, auspraegungID, datum, mandant);
		}
		public ArtikelbewertungMEKHistorieSet GetList(Int16 mandant)
		{
			return ArtikelbewertungMEKHistorieSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelbewertungMEKHistorieSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelbewertungMEKHistorieSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
