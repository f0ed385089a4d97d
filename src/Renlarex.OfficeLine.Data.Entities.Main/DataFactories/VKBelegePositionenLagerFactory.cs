/*
 * Gives access to VKBelegePositionenLagerItem rows through a four-part key, and to
 * VKBelegePositionenLagerSet lists by mandant. Every method forwards the base class's Adapter,
 * followed by the caller's arguments, to the matching static Create, Fetch or Delete and returns
 * its result directly. The factory adds no checks and no caching.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenLagerFactory : EntityFactory<VKBelegePositionenLagerItem, VKBelegePositionenLagerSet>
    {
        public VKBelegePositionenLagerFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The key order is belPosID, belPosStID, platzID, mandant, the same order that GetItem and
        /// Delete use. The three Int32 parts sit side by side, so the compiler will not catch them
        /// being swapped.
        /// </summary>
        public VKBelegePositionenLagerItem Create(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.Int16 mandant) =>
        VKBelegePositionenLagerItem.Create(Adapter, belPosID, belPosStID, platzID, mandant);

        public VKBelegePositionenLagerItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.Int16 mandant) =>
        VKBelegePositionenLagerItem.Fetch(Adapter, belPosID, belPosStID, platzID, mandant);

        public VKBelegePositionenLagerItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegePositionenLagerItem.Fetch(Adapter, belPosID, belPosStID, platzID, mandant, uncommittedSnapshot);

        /// <summary>
        /// Returns the Boolean from VKBelegePositionenLagerItem.Delete without looking at it.
        /// </summary>
        public Boolean Delete(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.Int16 mandant) =>
        VKBelegePositionenLagerItem.Delete(Adapter, belPosID, belPosStID, platzID, mandant);

        public VKBelegePositionenLagerSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenLagerSet.Fetch(Adapter, mandant);

        public VKBelegePositionenLagerSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenLagerSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
