/*
 * Creates, loads, deletes and lists ArchivEKPosSerienNrItem records by forwarding each call, with
 * the base class's Adapter, to static methods on ArchivEKPosSerienNrItem and
 * ArchivEKPosSerienNrSet. An item is keyed by aenderungsNr, belPosId, platzID, seriennummer and
 * mandant, and seriennummer is the only string part.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKPosSerienNrFactory : EntityFactory<ArchivEKPosSerienNrItem, ArchivEKPosSerienNrSet> {
		public ArchivEKPosSerienNrFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		/// <summary>
		/// The five key parts are passed in the same order as in GetItem and Delete.
		/// </summary>
		public ArchivEKPosSerienNrItem Create(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivEKPosSerienNrItem.Create(this.Adapter, aenderungsNr, belPosId, platzID, seriennummer, mandant);
		}

		public ArchivEKPosSerienNrItem GetItem(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivEKPosSerienNrItem.Fetch(this.Adapter, aenderungsNr, belPosId, platzID, seriennummer, mandant, false);
		}

		public ArchivEKPosSerienNrItem GetItem(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String seriennummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosSerienNrItem.Fetch(this.Adapter, aenderungsNr, belPosId, platzID, seriennummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String seriennummer, Int16 mandant)
		{
			return ArchivEKPosSerienNrItem.Delete(this.Adapter, aenderungsNr, belPosId, platzID, seriennummer, mandant);
		}

		/// <summary>
		/// Lists by mandant only and passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivEKPosSerienNrSet GetList(Int16 mandant)
		{
			return ArchivEKPosSerienNrSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKPosSerienNrSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
