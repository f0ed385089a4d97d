/*
 * Wraps VKBelegeStuecklistenItem and VKBelegeStuecklistenSet so that callers use the
 * IEntityAdapter held by the EntityFactory base. Single rows are keyed by belPosStID and mandant,
 * lists by mandant, and each method returns its callee's result directly.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeStuecklistenFactory : EntityFactory<VKBelegeStuecklistenItem, VKBelegeStuecklistenSet>
    {
        public VKBelegeStuecklistenFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The key is belPosStID plus mandant; belPosID is not involved at this level.
        /// </summary>
        public VKBelegeStuecklistenItem Create(global::System.Int32 belPosStID, global::System.Int16 mandant) =>
        VKBelegeStuecklistenItem.Create(Adapter, belPosStID, mandant);

        public VKBelegeStuecklistenItem GetItem(global::System.Int32 belPosStID, global::System.Int16 mandant) =>
        VKBelegeStuecklistenItem.Fetch(Adapter, belPosStID, mandant);

        public VKBelegeStuecklistenItem GetItem(global::System.Int32 belPosStID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegeStuecklistenItem.Fetch(Adapter, belPosStID, mandant, uncommittedSnapshot);

        /// <summary>
        /// Returns the Boolean reported by VKBelegeStuecklistenItem.Delete as it is.
        /// </summary>
        public Boolean Delete(global::System.Int32 belPosStID, global::System.Int16 mandant) =>
        VKBelegeStuecklistenItem.Delete(Adapter, belPosStID, mandant);

        public VKBelegeStuecklistenSet GetList(global::System.Int16 mandant) =>
            VKBelegeStuecklistenSet.Fetch(Adapter, mandant);

        public VKBelegeStuecklistenSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeStuecklistenSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
