/*
 * Forwards create, load, delete and list requests for ArchivEKStaffelrabatteItem records to static
 * methods on ArchivEKStaffelrabatteItem and ArchivEKStaffelrabatteSet, passing the base class's
 * Adapter first. An item is keyed by aenderungsNr, belID, rabattID and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKStaffelrabatteFactory : EntityFactory<ArchivEKStaffelrabatteItem, ArchivEKStaffelrabatteSet> {
		public ArchivEKStaffelrabatteFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKStaffelrabatteItem Create(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			return ArchivEKStaffelrabatteItem.Create(this.Adapter, aenderungsNr, belID, rabattID, mandant);
		}

		/// <summary>
		/// Three Int32 key parts come first, so swapping belID and rabattID still compiles. This
		/// overload also passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivEKStaffelrabatteItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			return ArchivEKStaffelrabatteItem.Fetch(this.Adapter, aenderungsNr, belID, rabattID, mandant, false);
		}

		public ArchivEKStaffelrabatteItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKStaffelrabatteItem.Fetch(this.Adapter, aenderungsNr, belID, rabattID, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns whatever bool ArchivEKStaffelrabatteItem.Delete yields, without loading the item
		/// first.
		/// </summary>
		public bool Delete(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			return ArchivEKStaffelrabatteItem.Delete(this.Adapter, aenderungsNr, belID, rabattID, mandant);
		}

		/// <summary>
		/// GetList(1) forwards as Fetch(Adapter, 1, false).
		/// </summary>
		public ArchivEKStaffelrabatteSet GetList(Int16 mandant)
		{
			return ArchivEKStaffelrabatteSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKStaffelrabatteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKStaffelrabatteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
