/*
 * Creates, loads, deletes and lists ArchivPicklistenPosChargenItem records by forwarding each
 * call, with the base class's Adapter, to static methods on ArchivPicklistenPosChargenItem and
 * ArchivPicklistenPosChargenSet. An item is keyed by aenderungsNr, pickPosId, charge and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivPicklistenPosChargenFactory : EntityFactory<ArchivPicklistenPosChargenItem, ArchivPicklistenPosChargenSet> {
		public ArchivPicklistenPosChargenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivPicklistenPosChargenItem Create(Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant)
		{
			return ArchivPicklistenPosChargenItem.Create(this.Adapter, aenderungsNr, pickPosId, charge, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivPicklistenPosChargenItem GetItem(Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant)
		{
			return ArchivPicklistenPosChargenItem.Fetch(this.Adapter, aenderungsNr, pickPosId, charge, mandant, false);
		}

		public ArchivPicklistenPosChargenItem GetItem(Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivPicklistenPosChargenItem.Fetch(this.Adapter, aenderungsNr, pickPosId, charge, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 pickPosId, String charge, Int16 mandant)
		{
			return ArchivPicklistenPosChargenItem.Delete(this.Adapter, aenderungsNr, pickPosId, charge, mandant);
		}

		public ArchivPicklistenPosChargenSet GetList(Int16 mandant)
		{
			return ArchivPicklistenPosChargenSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivPicklistenPosChargenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivPicklistenPosChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Takes every key part except charge. For aenderungsNr 3, pickPosId 7 and mandant 1, it
		/// forwards Fetch(Adapter, 3, 7, 1, flag). Its four parameters keep it distinct from
		/// GetList(Int16, bool).
		/// </summary>
		public ArchivPicklistenPosChargenSet GetList(Int32 aenderungsNr, Int32 pickPosId, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivPicklistenPosChargenSet.Fetch(this.Adapter, aenderungsNr, pickPosId, mandant, uncommittedSnapshot);
		}
	}
}
