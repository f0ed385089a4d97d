/*
 * Routes calls for ArchivVKSteuernItem and ArchivVKSteuernSet to their static Create, Fetch and
 * Delete methods, each time passing the Adapter set through the base constructor.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKSteuernFactory : EntityFactory<ArchivVKSteuernItem, ArchivVKSteuernSet>
	{
		public ArchivVKSteuernFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// The key order here is aenderungsNr, belID, mandant, steuercode, with mandant before the
		/// last key. Both Int16 values sit next to each other and can be swapped without a compile
		/// error.
		/// </summary>
		public ArchivVKSteuernItem Create(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivVKSteuernItem.Create(Adapter,  aenderungsNr, belID, mandant, steuercode);
		}

		public ArchivVKSteuernItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivVKSteuernItem.Fetch(Adapter,  aenderungsNr, belID, mandant, steuercode, false);
		}
		public ArchivVKSteuernItem GetItem(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode, bool uncommittedSnapshot)
		{
			return ArchivVKSteuernItem.Fetch(Adapter,  aenderungsNr, belID, mandant, steuercode, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belID, Int16 mandant, Int16 steuercode)
		{
			return ArchivVKSteuernItem.Delete(Adapter,  aenderungsNr, belID, mandant, steuercode);
		}
		public ArchivVKSteuernSet GetList(Int16 mandant)
		{
			return ArchivVKSteuernSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKSteuernSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKSteuernSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
