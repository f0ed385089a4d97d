/*
 * Forwards create, load, delete and list requests for ArchivEKZKDItem records to static methods on
 * ArchivEKZKDItem and ArchivEKZKDSet, passing the base class's Adapter first. An item is keyed by
 * aenderungsNr, belID, iD and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKZKDFactory : EntityFactory<ArchivEKZKDItem, ArchivEKZKDSet> {
		public ArchivEKZKDFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKZKDItem Create(Int32 aenderungsNr, Int32 belID, Int32 iD, Int16 mandant)
		{
			return ArchivEKZKDItem.Create(this.Adapter, aenderungsNr, belID, iD, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot, so GetItem(a, b, i, m) makes the same call as
		/// GetItem(a, b, i, m, false).
		/// </summary>
		public ArchivEKZKDItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 iD, Int16 mandant)
		{
			return ArchivEKZKDItem.Fetch(this.Adapter, aenderungsNr, belID, iD, mandant, false);
		}

		public ArchivEKZKDItem GetItem(Int32 aenderungsNr, Int32 belID, Int32 iD, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKZKDItem.Fetch(this.Adapter, aenderungsNr, belID, iD, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int32 iD, Int16 mandant)
		{
			return ArchivEKZKDItem.Delete(this.Adapter, aenderungsNr, belID, iD, mandant);
		}

		/// <summary>
		/// Lists by mandant only. No overload here narrows the list by belID.
		/// </summary>
		public ArchivEKZKDSet GetList(Int16 mandant)
		{
			return ArchivEKZKDSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKZKDSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKZKDSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
