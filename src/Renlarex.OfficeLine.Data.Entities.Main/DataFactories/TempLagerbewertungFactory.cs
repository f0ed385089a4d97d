/*
 * Maps instance calls onto the static Create, Fetch and Delete of TempLagerbewertungItem and the
 * Fetch of TempLagerbewertungSet, inserting the Adapter inherited from EntityFactory. System is
 * imported only for the DateTime in the key.
 */
using System;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class TempLagerbewertungFactory : EntityFactory<TempLagerbewertungItem, TempLagerbewertungSet>
	{
		public TempLagerbewertungFactory(IEntityAdapter adapter) : base(adapter) {}
		
		/// <summary>
		/// The six-part key is forwarded unchanged, in the same order used by Fetch and Delete.
		/// auspraegungID, fLIFOCounter and connID are all int, so passing connID in the
		/// fLIFOCounter slot would compile and address a different row.
		/// </summary>
		public TempLagerbewertungItem Create(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
		{
			return TempLagerbewertungItem.Create(Adapter, artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID);
		}

		/// <summary>
		/// Equivalent to the overload below with uncommittedSnapshot false.
		/// </summary>
		public TempLagerbewertungItem GetItem(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
		{
			return TempLagerbewertungItem.Fetch(Adapter, artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID, false);
		}

		public TempLagerbewertungItem GetItem(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID, bool uncommittedSnapshot)
		{
			return TempLagerbewertungItem.Fetch(Adapter, artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID, uncommittedSnapshot);
		}

		public bool Delete(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
		{
			return TempLagerbewertungItem.Delete(Adapter, artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID);
		}

		/// <summary>
		/// Takes no filter: Set.Fetch gets only the adapter and the snapshot flag, unlike the item
		/// calls with their six key values.
		/// </summary>
		public TempLagerbewertungSet GetList()
		{
			return TempLagerbewertungSet.Fetch(Adapter, false);
		}

		public TempLagerbewertungSet GetList(bool uncommittedSnapshot)
		{
			return TempLagerbewertungSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
