/*
 * Forwards create, fetch, delete and list calls for VKVorgaengePositionenItem and
 * VKVorgaengePositionenSet, supplying the Adapter held by the EntityFactory base. Single rows are
 * keyed by vorPosID and mandant. Lists can be taken for a whole mandant or narrowed to one vorID.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKVorgaengePositionenFactory : EntityFactory<VKVorgaengePositionenItem, VKVorgaengePositionenSet>
    {
        public VKVorgaengePositionenFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// vorPosID and mandant are the whole key; vorID is not part of it and is used only by the
        /// third GetList.
        /// </summary>
        public VKVorgaengePositionenItem Create(global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKVorgaengePositionenItem.Create(Adapter, vorPosID, mandant);

        public VKVorgaengePositionenItem GetItem(global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKVorgaengePositionenItem.Fetch(Adapter, vorPosID, mandant);

        public VKVorgaengePositionenItem GetItem(global::System.Int32 vorPosID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKVorgaengePositionenItem.Fetch(Adapter, vorPosID, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 vorPosID, global::System.Int16 mandant) =>
        VKVorgaengePositionenItem.Delete(Adapter, vorPosID, mandant);

        public VKVorgaengePositionenSet GetList(global::System.Int16 mandant) =>
            VKVorgaengePositionenSet.Fetch(Adapter, mandant);

        public VKVorgaengePositionenSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKVorgaengePositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);

        /// <summary>
        /// Narrows the list to one vorID as well as mandant. This filter has no overload without
        /// uncommittedSnapshot, so callers must pass the flag explicitly. The three-argument count
        /// keeps it apart from the two-argument GetList.
        /// </summary>
        public VKVorgaengePositionenSet GetList(global::System.Int32 vorID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKVorgaengePositionenSet.Fetch(Adapter, vorID, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
