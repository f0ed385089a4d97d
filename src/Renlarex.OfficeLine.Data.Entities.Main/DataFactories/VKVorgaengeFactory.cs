/*
 * Exposes the static create, fetch, delete and list members of VKVorgaengeItem and VKVorgaengeSet
 * as instance methods that supply the Adapter from the EntityFactory base. Items are keyed by
 * vorID and mandant, lists by mandant, and each result is returned as received.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKVorgaengeFactory : EntityFactory<VKVorgaengeItem, VKVorgaengeSet>
    {
        public VKVorgaengeFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// vorID and mandant together form the full key used by Create, GetItem and Delete.
        /// </summary>
        public VKVorgaengeItem Create(global::System.Int32 vorID, global::System.Int16 mandant) =>
        VKVorgaengeItem.Create(Adapter, vorID, mandant);

        public VKVorgaengeItem GetItem(global::System.Int32 vorID, global::System.Int16 mandant) =>
        VKVorgaengeItem.Fetch(Adapter, vorID, mandant);

        public VKVorgaengeItem GetItem(global::System.Int32 vorID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKVorgaengeItem.Fetch(Adapter, vorID, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 vorID, global::System.Int16 mandant) =>
        VKVorgaengeItem.Delete(Adapter, vorID, mandant);

        public VKVorgaengeSet GetList(global::System.Int16 mandant) =>
            VKVorgaengeSet.Fetch(Adapter, mandant);

        public VKVorgaengeSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKVorgaengeSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
