/*
 * Thin delegation layer over ArchivVKStaffelrabatteItem and ArchivVKStaffelrabatteSet: each method
 * calls the matching static Create, Fetch or Delete with the Adapter inherited from EntityFactory.
 * Records are keyed by aenderungsNr, belID, rabattID and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKStaffelrabatteFactory : EntityFactory<ArchivVKStaffelrabatteItem, ArchivVKStaffelrabatteSet>
	{
		public ArchivVKStaffelrabatteFactory(IEntityAdapter adapter) : base(adapter) { }

		public ArchivVKStaffelrabatteItem Create(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			return ArchivVKStaffelrabatteItem.Create(Adapter,  aenderungsNr, belID, rabattID, mandant);
		}

		public ArchivVKStaffelrabatteItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false; use the overload below to pass it explicitly.
			return ArchivVKStaffelrabatteItem.Fetch(Adapter,  aenderungsNr, belID, rabattID, mandant, false);
		}
		public ArchivVKStaffelrabatteItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKStaffelrabatteItem.Fetch(Adapter,  aenderungsNr, belID, rabattID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int32 rabattID, Int16 mandant)
		{
			// The result comes straight from ArchivVKStaffelrabatteItem.Delete.
			return ArchivVKStaffelrabatteItem.Delete(Adapter,  aenderungsNr, belID, rabattID, mandant);
		}
		public ArchivVKStaffelrabatteSet GetList(Int16 mandant)
		{
			// Lists filter only by mandant; none of these overloads narrows by belID.
			return ArchivVKStaffelrabatteSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKStaffelrabatteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKStaffelrabatteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
