/*
 * Forwards calls for ArtikelbewertungKEKHistorieItem and ArtikelbewertungKEKHistorieSet to their
 * static Create, Fetch and Delete methods, each with the inherited Adapter. A single entry is
 * keyed by artikelnummer, auspraegungID, a DateTime datum and mandant, while lists narrow only by
 * mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArtikelbewertungKEKHistorieFactory : EntityFactory<ArtikelbewertungKEKHistorieItem, ArtikelbewertungKEKHistorieSet>
	{
		public ArtikelbewertungKEKHistorieFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// datum is part of the key, so GetItem and Delete below need it as well. Values are passed
		/// on in the same order as received.
		/// </summary>
		public ArtikelbewertungKEKHistorieItem Create(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			return ArtikelbewertungKEKHistorieItem.Create(Adapter,  artikelnummer, auspraegungID, datum, mandant);
		}

		public ArtikelbewertungKEKHistorieItem GetItem(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return ArtikelbewertungKEKHistorieItem.Fetch(Adapter,  artikelnummer, auspraegungID, datum, mandant, false);
		}
		public ArtikelbewertungKEKHistorieItem GetItem(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelbewertungKEKHistorieItem.Fetch(Adapter,  artikelnummer, auspraegungID, datum, mandant, uncommittedSnapshot);
		}

		public bool Delete(String artikelnummer, Int32 auspraegungID, DateTime datum, Int16 mandant)
		{
			// Returns the bool from ArtikelbewertungKEKHistorieItem.Delete unchanged.
			return ArtikelbewertungKEKHistorieItem.Delete(Adapter,  artikelnummer, auspraegungID, datum, mandant);
		}
		public ArtikelbewertungKEKHistorieSet GetList(Int16 mandant)
		{
			return ArtikelbewertungKEKHistorieSet.Fetch(Adapter, mandant, false);
		}

		public ArtikelbewertungKEKHistorieSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArtikelbewertungKEKHistorieSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
