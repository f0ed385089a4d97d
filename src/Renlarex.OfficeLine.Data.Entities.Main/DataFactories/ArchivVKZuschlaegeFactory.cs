/*
 * Forwards calls for ArchivVKZuschlaegeItem and ArchivVKZuschlaegeSet to their static Create,
 * Fetch and Delete members, each with the Adapter inherited from EntityFactory. An item needs five
 * key values, while a list needs only mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKZuschlaegeFactory : EntityFactory<ArchivVKZuschlaegeItem, ArchivVKZuschlaegeSet>
	{
		public ArchivVKZuschlaegeFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// belID, zuschlagID and vorPosID are all Int32 and passed by position. A swapped pair
		/// still compiles and reaches ArchivVKZuschlaegeItem.Create in the wrong slot.
		/// </summary>
		public ArchivVKZuschlaegeItem Create(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			return ArchivVKZuschlaegeItem.Create(Adapter,  aenderungsNr, belID, zuschlagID, vorPosID, mandant);
		}

		public ArchivVKZuschlaegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			// uncommittedSnapshot is fixed at false here.
			return ArchivVKZuschlaegeItem.Fetch(Adapter,  aenderungsNr, belID, zuschlagID, vorPosID, mandant, false);
		}
		public ArchivVKZuschlaegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKZuschlaegeItem.Fetch(Adapter,  aenderungsNr, belID, zuschlagID, vorPosID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int32 zuschlagID, Int32 vorPosID, Int16 mandant)
		{
			// The result is ArchivVKZuschlaegeItem.Delete's own bool.
			return ArchivVKZuschlaegeItem.Delete(Adapter,  aenderungsNr, belID, zuschlagID, vorPosID, mandant);
		}
		public ArchivVKZuschlaegeSet GetList(Int16 mandant)
		{
			return ArchivVKZuschlaegeSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKZuschlaegeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKZuschlaegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
