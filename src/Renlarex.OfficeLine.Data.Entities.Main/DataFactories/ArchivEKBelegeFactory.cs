/*
 * Creates, loads, deletes and lists ArchivEKBelegeItem records by forwarding each call, plus the
 * base class's Adapter, to static methods on ArchivEKBelegeItem and ArchivEKBelegeSet. An item is
 * addressed by aenderungsNr, belID and mandant in that order. Because aenderungsNr and belID are
 * both Int32, swapping them still compiles but passes each value in the wrong position.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKBelegeFactory : EntityFactory<ArchivEKBelegeItem, ArchivEKBelegeSet> {
		public ArchivEKBelegeFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKBelegeItem Create(Int32 aenderungsNr, Int32 belID, Int16 mandant)
		{
			return ArchivEKBelegeItem.Create(this.Adapter, aenderungsNr, belID, mandant);
		}

		public ArchivEKBelegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant)
		{
			return ArchivEKBelegeItem.Fetch(this.Adapter, aenderungsNr, belID, mandant, false);
		}

		public ArchivEKBelegeItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKBelegeItem.Fetch(this.Adapter, aenderungsNr, belID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int16 mandant)
		{
			return ArchivEKBelegeItem.Delete(this.Adapter, aenderungsNr, belID, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivEKBelegeSet GetList(Int16 mandant)
		{
			return ArchivEKBelegeSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKBelegeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKBelegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
