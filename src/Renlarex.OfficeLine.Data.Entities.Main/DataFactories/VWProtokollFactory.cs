/*
 * Exposes VWProtokollItem and VWProtokollSet through instance methods that supply the Adapter from
 * the EntityFactory base. Items are keyed by protokollnummer and mandant, lists by mandant, and
 * each callee's result is returned as received.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VWProtokollFactory : EntityFactory<VWProtokollItem, VWProtokollSet>
    {
        public VWProtokollFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// This protokollnummer is also the first key part in VWProtokollKopfFactory,
        /// VWProtokollDetailFactory and VWProtokollPositionenFactory.
        /// </summary>
        public VWProtokollItem Create(global::System.Int32 protokollnummer, global::System.Int16 mandant) =>
        VWProtokollItem.Create(Adapter, protokollnummer, mandant);

        public VWProtokollItem GetItem(global::System.Int32 protokollnummer, global::System.Int16 mandant) =>
        VWProtokollItem.Fetch(Adapter, protokollnummer, mandant);

        public VWProtokollItem GetItem(global::System.Int32 protokollnummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VWProtokollItem.Fetch(Adapter, protokollnummer, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 protokollnummer, global::System.Int16 mandant) =>
        VWProtokollItem.Delete(Adapter, protokollnummer, mandant);

        public VWProtokollSet GetList(global::System.Int16 mandant) =>
            VWProtokollSet.Fetch(Adapter, mandant);

        public VWProtokollSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
