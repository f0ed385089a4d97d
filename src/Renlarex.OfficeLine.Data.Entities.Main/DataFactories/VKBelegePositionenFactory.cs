/*
 * Puts instance methods in front of the static create, fetch, delete and list methods of
 * VKBelegePositionenItem and VKBelegePositionenSet, supplying the IEntityAdapter held by the
 * EntityFactory base. Items are keyed by belPosID plus mandant and lists by mandant alone. Each
 * call returns the callee's result as it is.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenFactory : EntityFactory<VKBelegePositionenItem, VKBelegePositionenSet>
    {
        public VKBelegePositionenFactory(IEntityAdapter adapter) : base(adapter) { }

        public VKBelegePositionenItem Create(global::System.Int32 belPosID, global::System.Int16 mandant) =>
        VKBelegePositionenItem.Create(Adapter, belPosID, mandant);

        /// <summary>
        /// Each GetItem overload is a single Fetch call, so whatever Fetch returns for an unknown
        /// key reaches the caller unchanged.
        /// </summary>
        public VKBelegePositionenItem GetItem(global::System.Int32 belPosID, global::System.Int16 mandant) =>
        VKBelegePositionenItem.Fetch(Adapter, belPosID, mandant);

        public VKBelegePositionenItem GetItem(global::System.Int32 belPosID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegePositionenItem.Fetch(Adapter, belPosID, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belPosID, global::System.Int16 mandant) =>
        VKBelegePositionenItem.Delete(Adapter, belPosID, mandant);

        public VKBelegePositionenSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenSet.Fetch(Adapter, mandant);

        public VKBelegePositionenSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
