/*
 * Forwards create, load, delete and list requests for ArchivEKPosLagerItem records to static
 * methods on ArchivEKPosLagerItem and ArchivEKPosLagerSet, passing the base class's Adapter first.
 * An item is keyed by aenderungsNr, belPosID, platzID and mandant. The first three are all Int32,
 * so the compiler cannot check their order.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKPosLagerFactory : EntityFactory<ArchivEKPosLagerItem, ArchivEKPosLagerSet> {
		public ArchivEKPosLagerFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKPosLagerItem Create(Int32 aenderungsNr, Int32 belPosID, Int32 platzID, Int16 mandant)
		{
			return ArchivEKPosLagerItem.Create(this.Adapter, aenderungsNr, belPosID, platzID, mandant);
		}

		public ArchivEKPosLagerItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 platzID, Int16 mandant)
		{
			return ArchivEKPosLagerItem.Fetch(this.Adapter, aenderungsNr, belPosID, platzID, mandant, false);
		}

		public ArchivEKPosLagerItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 platzID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosLagerItem.Fetch(this.Adapter, aenderungsNr, belPosID, platzID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosID, Int32 platzID, Int16 mandant)
		{
			return ArchivEKPosLagerItem.Delete(this.Adapter, aenderungsNr, belPosID, platzID, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot. No list overload here narrows by belPosID or
		/// platzID.
		/// </summary>
		public ArchivEKPosLagerSet GetList(Int16 mandant)
		{
			return ArchivEKPosLagerSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKPosLagerSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosLagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
