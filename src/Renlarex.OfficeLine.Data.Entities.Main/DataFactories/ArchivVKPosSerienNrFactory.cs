/*
 * Forwards create, fetch, delete and list calls for ArchivVKPosSerienNrItem and
 * ArchivVKPosSerienNrSet to their static methods, always passing the inherited Adapter first. A
 * single record is named by six values, including the String seriennummer, while GetList narrows
 * only by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKPosSerienNrFactory : EntityFactory<ArchivVKPosSerienNrItem, ArchivVKPosSerienNrSet>
	{
		public ArchivVKPosSerienNrFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// The three Int32 keys after aenderungsNr are passed by position, so their order must
		/// match ArchivVKPosSerienNrItem.Create. Swapping them would still compile.
		/// </summary>
		public ArchivVKPosSerienNrItem Create(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivVKPosSerienNrItem.Create(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant);
		}

		public ArchivVKPosSerienNrItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivVKPosSerienNrItem.Fetch(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant, false);
		}
		public ArchivVKPosSerienNrItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosSerienNrItem.Fetch(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivVKPosSerienNrItem.Delete(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, seriennummer, mandant);
		}
		public ArchivVKPosSerienNrSet GetList(Int16 mandant)
		{
			// The one-argument GetList passes false for uncommittedSnapshot.
			return ArchivVKPosSerienNrSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKPosSerienNrSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
