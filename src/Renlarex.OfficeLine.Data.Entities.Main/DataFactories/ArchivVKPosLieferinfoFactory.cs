/*
 * Passes calls through to the static members of ArchivVKPosLieferinfoItem and
 * ArchivVKPosLieferinfoSet, supplying the Adapter that the constructor hands to the EntityFactory
 * base. Items are keyed by aenderungsNr, lieferinfoID and mandant, and lists are fetched per
 * mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKPosLieferinfoFactory : EntityFactory<ArchivVKPosLieferinfoItem, ArchivVKPosLieferinfoSet>
	{
		public ArchivVKPosLieferinfoFactory(IEntityAdapter adapter) : base(adapter) { }

		public ArchivVKPosLieferinfoItem Create(Int32 aenderungsNr, Int32 lieferinfoID, Int16 mandant)
		{
			return ArchivVKPosLieferinfoItem.Create(Adapter,  aenderungsNr, lieferinfoID, mandant);
		}

		public ArchivVKPosLieferinfoItem GetItem(Int32 aenderungsNr, Int32 lieferinfoID, Int16 mandant)
		{
			// Same as the next overload, with uncommittedSnapshot fixed at false.
			return ArchivVKPosLieferinfoItem.Fetch(Adapter,  aenderungsNr, lieferinfoID, mandant, false);
		}
		public ArchivVKPosLieferinfoItem GetItem(Int32 aenderungsNr, Int32 lieferinfoID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosLieferinfoItem.Fetch(Adapter,  aenderungsNr, lieferinfoID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 lieferinfoID, Int16 mandant)
		{
			// Returns the bool from ArchivVKPosLieferinfoItem.Delete as is; no check is added
			// here.
			return ArchivVKPosLieferinfoItem.Delete(Adapter,  aenderungsNr, lieferinfoID, mandant);
		}
		public ArchivVKPosLieferinfoSet GetList(Int16 mandant)
		{
			return ArchivVKPosLieferinfoSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKPosLieferinfoSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosLieferinfoSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
