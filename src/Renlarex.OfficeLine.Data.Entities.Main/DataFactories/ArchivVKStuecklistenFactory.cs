/*
 * Hands create, fetch, delete and list requests for ArchivVKStuecklistenItem and
 * ArchivVKStuecklistenSet to their static methods, supplying the inherited Adapter. One item is
 * picked by aenderungsNr, belPosStID and mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKStuecklistenFactory : EntityFactory<ArchivVKStuecklistenItem, ArchivVKStuecklistenSet>
	{
		public ArchivVKStuecklistenFactory(IEntityAdapter adapter) : base(adapter) { }

		public ArchivVKStuecklistenItem Create(Int32 aenderungsNr, Int32 belPosStID, Int16 mandant)
		{
			return ArchivVKStuecklistenItem.Create(Adapter,  aenderungsNr, belPosStID, mandant);
		}

		public ArchivVKStuecklistenItem GetItem(Int32 aenderungsNr, Int32 belPosStID, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return ArchivVKStuecklistenItem.Fetch(Adapter,  aenderungsNr, belPosStID, mandant, false);
		}
		public ArchivVKStuecklistenItem GetItem(Int32 aenderungsNr, Int32 belPosStID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKStuecklistenItem.Fetch(Adapter,  aenderungsNr, belPosStID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosStID, Int16 mandant)
		{
			// Passes back the bool from ArchivVKStuecklistenItem.Delete unchanged.
			return ArchivVKStuecklistenItem.Delete(Adapter,  aenderungsNr, belPosStID, mandant);
		}
		public ArchivVKStuecklistenSet GetList(Int16 mandant)
		{
			return ArchivVKStuecklistenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Both GetList overloads end in ArchivVKStuecklistenSet.Fetch; the one-argument form only
		/// fixes the flag to false.
		/// </summary>
		public ArchivVKStuecklistenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKStuecklistenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
