/*
 * Creates, loads, deletes and lists ArchivEKPosBedarfVerursacherItem records, with each method
 * forwarding its arguments and the base class's Adapter to a static method on the item or set
 * type. An item needs six key parts: aenderungsNr, belPosID, verursachertyp, verursacherID,
 * verursacherSubID and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class ArchivEKPosBedarfVerursacherFactory : EntityFactory<ArchivEKPosBedarfVerursacherItem, ArchivEKPosBedarfVerursacherSet> {
		public ArchivEKPosBedarfVerursacherFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		/// <summary>
		/// Four of the six key parts are Int32, so the compiler cannot catch a mix-up among
		/// aenderungsNr, belPosID, verursacherID and verursacherSubID. Only verursachertyp and
		/// mandant are Int16.
		/// </summary>
		public ArchivEKPosBedarfVerursacherItem Create(Int32 aenderungsNr, Int32 belPosID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
		{
			return ArchivEKPosBedarfVerursacherItem.Create(this.Adapter, aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
		}

		public ArchivEKPosBedarfVerursacherItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
		{
			return ArchivEKPosBedarfVerursacherItem.Fetch(this.Adapter, aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
		}

		public ArchivEKPosBedarfVerursacherItem GetItem(Int32 aenderungsNr, Int32 belPosID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosBedarfVerursacherItem.Fetch(this.Adapter, aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 aenderungsNr, Int32 belPosID, Int16 verursachertyp, Int32 verursacherID, Int32 verursacherSubID, Int16 mandant)
		{
			return ArchivEKPosBedarfVerursacherItem.Delete(this.Adapter, aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
		}

		/// <summary>
		/// Lists by mandant alone and passes false as uncommittedSnapshot. No overload here narrows
		/// the list by any other key part.
		/// </summary>
		public ArchivEKPosBedarfVerursacherSet GetList(Int16 mandant)
		{
			return ArchivEKPosBedarfVerursacherSet.Fetch(this.Adapter, mandant, false);
		}

		public ArchivEKPosBedarfVerursacherSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return ArchivEKPosBedarfVerursacherSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
