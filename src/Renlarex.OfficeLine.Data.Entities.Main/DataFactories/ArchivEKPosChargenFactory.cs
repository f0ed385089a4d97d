/*
 * Forwards create, load, delete and list requests for ArchivEKPosChargenItem records to static
 * methods on ArchivEKPosChargenItem and ArchivEKPosChargenSet, passing the base class's Adapter
 * first. An item is keyed by aenderungsNr, belPosId, platzID, charge and mandant, and charge is
 * the only string part.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKPosChargenFactory : EntityFactory<ArchivEKPosChargenItem, ArchivEKPosChargenSet> {
		public ArchivEKPosChargenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public ArchivEKPosChargenItem Create(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String charge, Int16 mandant)
		{
			return ArchivEKPosChargenItem.Create(this.Adapter, aenderungsNr, belPosId, platzID, charge, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot, so GetItem(n, p, pl, c, m) makes the same call as
		/// GetItem(n, p, pl, c, m, false).
		/// </summary>
		public ArchivEKPosChargenItem GetItem(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String charge, Int16 mandant)
		{
			return ArchivEKPosChargenItem.Fetch(this.Adapter, aenderungsNr, belPosId, platzID, charge, mandant, false);
		}

		public ArchivEKPosChargenItem GetItem(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String charge, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosChargenItem.Fetch(this.Adapter, aenderungsNr, belPosId, platzID, charge, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosId, Int32 platzID, String charge, Int16 mandant)
		{
			return ArchivEKPosChargenItem.Delete(this.Adapter, aenderungsNr, belPosId, platzID, charge, mandant);
		}

		/// <summary>
		/// Lists by mandant only and passes false as uncommittedSnapshot.
		/// </summary>
		public ArchivEKPosChargenSet GetList(Int16 mandant)
		{
			return ArchivEKPosChargenSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKPosChargenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
