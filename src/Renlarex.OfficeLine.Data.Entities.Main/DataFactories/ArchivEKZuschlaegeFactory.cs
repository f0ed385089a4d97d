/*
 * Creates, loads, deletes and lists ArchivEKZuschlaegeItem records by forwarding each call, with
 * the base class's Adapter, to static methods on ArchivEKZuschlaegeItem and ArchivEKZuschlaegeSet.
 * An item is keyed by aenderungsNr, belID, zuschlagID, vorPosID and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKZuschlaegeFactory : EntityFactory<ArchivEKZuschlaegeItem, ArchivEKZuschlaegeSet> {
		public ArchivEKZuschlaegeFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		/// <summary>
		/// The four Int32 key parts come first and share one type, so the compiler checks only how
		/// many are passed, not their order.
		/// </summary>
		public ArchivEKZuschlaegeItem Create(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			return ArchivEKZuschlaegeItem.Create(this.Adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant);
		}

		public ArchivEKZuschlaegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			return ArchivEKZuschlaegeItem.Fetch(this.Adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant, false);
		}

		public ArchivEKZuschlaegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKZuschlaegeItem.Fetch(this.Adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			return ArchivEKZuschlaegeItem.Delete(this.Adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot, so GetList(2) forwards as Fetch(Adapter, 2, false).
		/// </summary>
		public ArchivEKZuschlaegeSet GetList(Int16 mandant)
		{
			return ArchivEKZuschlaegeSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKZuschlaegeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKZuschlaegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
