/*
 * Creates, fetches, deletes and lists VKBelegeZuschlaegeItem rows through the IEntityAdapter kept
 * by the EntityFactory base. Single rows are keyed by belID, zuschlagID, vorPosID and mandant, and
 * lists by mandant. Each method forwards Adapter plus its arguments to one static member and
 * returns that result.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeZuschlaegeFactory : EntityFactory<VKBelegeZuschlaegeItem, VKBelegeZuschlaegeSet>
    {
        public VKBelegeZuschlaegeFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The key order is belID, zuschlagID, vorPosID, mandant. The three Int32 parts can be
        /// exchanged without a compile error, so GetItem and Delete must follow the same order.
        /// </summary>
        public VKBelegeZuschlaegeItem Create(global::System.Int32 belID, global::System.Int32 zuschlagID, global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKBelegeZuschlaegeItem.Create(Adapter, belID, zuschlagID, vorPosID, mandant);

        public VKBelegeZuschlaegeItem GetItem(global::System.Int32 belID, global::System.Int32 zuschlagID, global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKBelegeZuschlaegeItem.Fetch(Adapter, belID, zuschlagID, vorPosID, mandant);

        public VKBelegeZuschlaegeItem GetItem(global::System.Int32 belID, global::System.Int32 zuschlagID, global::System.Int32 vorPosID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegeZuschlaegeItem.Fetch(Adapter, belID, zuschlagID, vorPosID, mandant, uncommittedSnapshot);

        /// <summary>
        /// Passes on the Boolean from VKBelegeZuschlaegeItem.Delete without reading it.
        /// </summary>
        public Boolean Delete(global::System.Int32 belID, global::System.Int32 zuschlagID, global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKBelegeZuschlaegeItem.Delete(Adapter, belID, zuschlagID, vorPosID, mandant);

        public VKBelegeZuschlaegeSet GetList(global::System.Int16 mandant) =>
            VKBelegeZuschlaegeSet.Fetch(Adapter, mandant);

        public VKBelegeZuschlaegeSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeZuschlaegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
