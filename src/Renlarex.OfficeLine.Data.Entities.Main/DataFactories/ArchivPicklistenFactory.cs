/*
 * Forwards create, load, delete and list requests for ArchivPicklistenItem records to static
 * methods on ArchivPicklistenItem and ArchivPicklistenSet, passing the base class's Adapter first.
 * An item is keyed by aenderungsNr, pickID and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivPicklistenFactory : EntityFactory<ArchivPicklistenItem, ArchivPicklistenSet> {
		public ArchivPicklistenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivPicklistenItem Create(Int32 aenderungsNr, Int32 pickID, Int16 mandant)
		{
			return ArchivPicklistenItem.Create(this.Adapter, aenderungsNr, pickID, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivPicklistenItem GetItem(Int32 aenderungsNr, Int32 pickID, Int16 mandant)
		{
			return ArchivPicklistenItem.Fetch(this.Adapter, aenderungsNr, pickID, mandant, false);
		}

		public ArchivPicklistenItem GetItem(Int32 aenderungsNr, Int32 pickID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivPicklistenItem.Fetch(this.Adapter, aenderungsNr, pickID, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the bool from ArchivPicklistenItem.Delete unchanged.
		/// </summary>
		public bool Delete(Int32 aenderungsNr, Int32 pickID, Int16 mandant)
		{
			return ArchivPicklistenItem.Delete(this.Adapter, aenderungsNr, pickID, mandant);
		}

		/// <summary>
		/// Lists by mandant only and passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivPicklistenSet GetList(Int16 mandant)
		{
			return ArchivPicklistenSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivPicklistenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivPicklistenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
