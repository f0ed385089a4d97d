/*
 * Creates, loads, deletes and lists ArchivEKSteuernItem records by forwarding each call, with the
 * base class's Adapter, to static methods on ArchivEKSteuernItem and ArchivEKSteuernSet. An item
 * is keyed by aenderungsNr, belID, mandant and steuercode.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKSteuernFactory : EntityFactory<ArchivEKSteuernItem, ArchivEKSteuernSet> {
		public ArchivEKSteuernFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		/// <summary>
		/// In this key, mandant comes before steuercode rather than last. Both are Int16, so
		/// swapping them compiles but passes each value in the other's place.
		/// </summary>
		public ArchivEKSteuernItem Create(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivEKSteuernItem.Create(this.Adapter, aenderungsNr, belID, mandant, steuercode);
		}

		public ArchivEKSteuernItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivEKSteuernItem.Fetch(this.Adapter, aenderungsNr, belID, mandant, steuercode, false);
		}

		public ArchivEKSteuernItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode, bool uncommittedSnapshot)
		{
			return ArchivEKSteuernItem.Fetch(this.Adapter, aenderungsNr, belID, mandant, steuercode, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivEKSteuernItem.Delete(this.Adapter, aenderungsNr, belID, mandant, steuercode);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivEKSteuernSet GetList(Int16 mandant)
		{
			return ArchivEKSteuernSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKSteuernSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKSteuernSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
