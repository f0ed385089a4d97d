/*
 * Routes create, fetch, delete and list calls for VKBelegeVorgaengeItem and VKBelegeVorgaengeSet
 * through the Adapter held by the EntityFactory base. Single items are keyed by belID, mandant and
 * vorID; lists by mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeVorgaengeFactory : EntityFactory<VKBelegeVorgaengeItem, VKBelegeVorgaengeSet>
    {
        public VKBelegeVorgaengeFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The order is belID, mandant, vorID. The two Int32 parts are separated by the Int16
        /// mandant, and passing vorID first still compiles.
        /// </summary>
        public VKBelegeVorgaengeItem Create(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 vorID) =>
        VKBelegeVorgaengeItem.Create(Adapter, belID, mandant, vorID);

        public VKBelegeVorgaengeItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 vorID) =>
        VKBelegeVorgaengeItem.Fetch(Adapter, belID, mandant, vorID);

        public VKBelegeVorgaengeItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 vorID, Boolean uncommittedSnapshot) =>
        VKBelegeVorgaengeItem.Fetch(Adapter, belID, mandant, vorID, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 vorID) =>
        VKBelegeVorgaengeItem.Delete(Adapter, belID, mandant, vorID);

        /// <summary>
        /// Lists by mandant only; neither belID nor vorID narrows this call.
        /// </summary>
        public VKBelegeVorgaengeSet GetList(global::System.Int16 mandant) =>
            VKBelegeVorgaengeSet.Fetch(Adapter, mandant);

        public VKBelegeVorgaengeSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeVorgaengeSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
