/*
 * Wraps the static members of VKBelegePositionenReferenzItem and VKBelegePositionenReferenzSet so
 * that callers holding a factory do not pass the adapter themselves. Create, GetItem and Delete
 * share a seven-part key, while GetList filters by mandant only. Each method forwards the Adapter
 * from the EntityFactory base, then its own arguments in order, and returns the result untouched.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenReferenzFactory : EntityFactory<VKBelegePositionenReferenzItem, VKBelegePositionenReferenzSet>
    {
        public VKBelegePositionenReferenzFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The seven key parts are belPosID, referenz1 to referenz5, then mandant. The first six
        /// are all Int32, so Create(10, 7, 0, 0, 0, 0, 1) and Create(10, 0, 0, 0, 0, 7, 1) both
        /// compile yet pass different keys to the Item. Keep the order the same across Create,
        /// GetItem and Delete.
        /// </summary>
        public VKBelegePositionenReferenzItem Create(global::System.Int32 belPosID, global::System.Int32 referenz1, global::System.Int32 referenz2, global::System.Int32 referenz3, global::System.Int32 referenz4, global::System.Int32 referenz5, global::System.Int16 mandant) =>
        VKBelegePositionenReferenzItem.Create(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);

        public VKBelegePositionenReferenzItem GetItem(global::System.Int32 belPosID, global::System.Int32 referenz1, global::System.Int32 referenz2, global::System.Int32 referenz3, global::System.Int32 referenz4, global::System.Int32 referenz5, global::System.Int16 mandant) =>
        VKBelegePositionenReferenzItem.Fetch(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);

        public VKBelegePositionenReferenzItem GetItem(global::System.Int32 belPosID, global::System.Int32 referenz1, global::System.Int32 referenz2, global::System.Int32 referenz3, global::System.Int32 referenz4, global::System.Int32 referenz5, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegePositionenReferenzItem.Fetch(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant, uncommittedSnapshot);

        /// <summary>
        /// Delete needs the full seven-part key; no overload here deletes by belPosID alone.
        /// </summary>
        public Boolean Delete(global::System.Int32 belPosID, global::System.Int32 referenz1, global::System.Int32 referenz2, global::System.Int32 referenz3, global::System.Int32 referenz4, global::System.Int32 referenz5, global::System.Int16 mandant) =>
        VKBelegePositionenReferenzItem.Delete(Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);

        public VKBelegePositionenReferenzSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenReferenzSet.Fetch(Adapter, mandant);

        public VKBelegePositionenReferenzSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenReferenzSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
