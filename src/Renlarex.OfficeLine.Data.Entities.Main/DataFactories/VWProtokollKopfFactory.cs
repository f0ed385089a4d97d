/*
 * Forwards create, fetch, delete and list calls for VWProtokollKopfItem and VWProtokollKopfSet,
 * using the IEntityAdapter held by the EntityFactory base. Single rows are keyed by
 * protokollnummer, protokollKopfPosNummer and mandant. Lists can cover a mandant or one
 * protokollnummer within it.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VWProtokollKopfFactory : EntityFactory<VWProtokollKopfItem, VWProtokollKopfSet>
    {
        public VWProtokollKopfFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The key is protokollnummer, then protokollKopfPosNummer, then mandant. The two Int32
        /// parts can be swapped without a compile error.
        /// </summary>
        public VWProtokollKopfItem Create(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant) =>
        VWProtokollKopfItem.Create(Adapter, protokollnummer, protokollKopfPosNummer, mandant);

        public VWProtokollKopfItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant) =>
        VWProtokollKopfItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, mandant);

        public VWProtokollKopfItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VWProtokollKopfItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant) =>
        VWProtokollKopfItem.Delete(Adapter, protokollnummer, protokollKopfPosNummer, mandant);

        public VWProtokollKopfSet GetList(global::System.Int16 mandant) =>
            VWProtokollKopfSet.Fetch(Adapter, mandant);

        public VWProtokollKopfSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);

        /// <summary>
        /// Filters by protokollnummer and mandant and leaves out protokollKopfPosNummer. It differs
        /// from the two-argument GetList by argument count, so a call with three arguments selects
        /// this overload.
        /// </summary>
        public VWProtokollKopfSet GetList(global::System.Int32 protokollnummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollKopfSet.Fetch(Adapter, protokollnummer, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
