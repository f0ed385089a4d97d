/*
 * Delegates every operation on ArchivVKZKDItem and ArchivVKZKDSet to their static methods, passing
 * the Adapter inherited from EntityFactory as the first argument.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKZKDFactory : EntityFactory<ArchivVKZKDItem, ArchivVKZKDSet>
	{
		public ArchivVKZKDFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// The parameter order is aenderungsNr, belID, mandant, iD, and it is forwarded unchanged.
		/// The matching ArchivVKZKDItem methods receive the same order.
		/// </summary>
		public ArchivVKZKDItem Create(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int32 iD)
		{
			return ArchivVKZKDItem.Create(Adapter,  aenderungsNr, belID, mandant, iD);
		}

		public ArchivVKZKDItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int32 iD)
		{
			// Shorthand for the next overload, with uncommittedSnapshot set to false.
			return ArchivVKZKDItem.Fetch(Adapter,  aenderungsNr, belID, mandant, iD, false);
		}
		public ArchivVKZKDItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int32 iD, bool uncommittedSnapshot)
		{
			return ArchivVKZKDItem.Fetch(Adapter,  aenderungsNr, belID, mandant, iD, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int32 iD)
		{
			return ArchivVKZKDItem.Delete(Adapter,  aenderungsNr, belID, mandant, iD);
		}
		public ArchivVKZKDSet GetList(Int16 mandant)
		{
			// Lists narrow only by mandant.
			return ArchivVKZKDSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKZKDSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKZKDSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
