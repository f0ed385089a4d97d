/*
 * Creates, loads, deletes and lists ArchivEKPosItem records by forwarding each call with the base
 * class's Adapter to static methods on ArchivEKPosItem and ArchivEKPosSet. An item is keyed by
 * aenderungsNr, belPosID and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKPosFactory : EntityFactory<ArchivEKPosItem, ArchivEKPosSet> {
		public ArchivEKPosFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKPosItem Create(Int32 aenderungsNr, Int32 belPosID, Int16 mandant)
		{
			return ArchivEKPosItem.Create(this.Adapter, aenderungsNr, belPosID, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot, so GetItem(2, 10, 1) forwards as Fetch(Adapter, 2,
		/// 10, 1, false).
		/// </summary>
		public ArchivEKPosItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int16 mandant)
		{
			return ArchivEKPosItem.Fetch(this.Adapter, aenderungsNr, belPosID, mandant, false);
		}

		public ArchivEKPosItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosItem.Fetch(this.Adapter, aenderungsNr, belPosID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosID, Int16 mandant)
		{
			return ArchivEKPosItem.Delete(this.Adapter, aenderungsNr, belPosID, mandant);
		}

		/// <summary>
		/// Lists by mandant only, with uncommittedSnapshot set to false.
		/// </summary>
		public ArchivEKPosSet GetList(Int16 mandant)
		{
			return ArchivEKPosSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKPosSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
