/*
 * Wraps the static Create, Fetch and Delete members of ArchivVKPosLagerItem and the Fetch of
 * ArchivVKPosLagerSet, handing each the Adapter inherited from EntityFactory. A single item is
 * addressed by five key values, while a list is selected only by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivVKPosLagerFactory : EntityFactory<ArchivVKPosLagerItem, ArchivVKPosLagerSet>
	{
		public ArchivVKPosLagerFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Arguments are passed on in the same order. The four Int32 keys sit side by side, so
		/// swapping two of them still compiles.
		/// </summary>
		public ArchivVKPosLagerItem Create(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int16 mandant)
		{
			return ArchivVKPosLagerItem.Create(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, mandant);
		}

		public ArchivVKPosLagerItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int16 mandant)
		{
			// Shorthand for the overload below, with uncommittedSnapshot set to false.
			return ArchivVKPosLagerItem.Fetch(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, mandant, false);
		}
		public ArchivVKPosLagerItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosLagerItem.Fetch(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosID, Int32 belPosStID, Int32 platzID, Int16 mandant)
		{
			return ArchivVKPosLagerItem.Delete(Adapter,  aenderungsNr, belPosID, belPosStID, platzID, mandant);
		}
		public ArchivVKPosLagerSet GetList(Int16 mandant)
		{
			return ArchivVKPosLagerSet.Fetch(Adapter, mandant, false);
		}

		public ArchivVKPosLagerSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivVKPosLagerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
