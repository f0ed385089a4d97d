/*
 * Gives access to VKBelegeZKDItem and VKBelegeZKDSet through the IEntityAdapter held by the
 * EntityFactory base. Each method is a single forwarding call with Adapter first.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeZKDFactory : EntityFactory<VKBelegeZKDItem, VKBelegeZKDSet>
    {
        public VKBelegeZKDFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// Create takes only belID and mandant, while GetItem and Delete also need iD, so a new
        /// item's iD is not chosen through this factory.
        /// </summary>
        public VKBelegeZKDItem Create(global::System.Int32 belID, global::System.Int16 mandant) =>
        VKBelegeZKDItem.Create(Adapter, belID, mandant);

        public VKBelegeZKDItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 iD) =>
        VKBelegeZKDItem.Fetch(Adapter, belID, mandant, iD);

        public VKBelegeZKDItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 iD, Boolean uncommittedSnapshot) =>
        VKBelegeZKDItem.Fetch(Adapter, belID, mandant, iD, uncommittedSnapshot);

        /// <summary>
        /// The argument order belID, mandant, iD matches GetItem; belID and iD are both Int32.
        /// </summary>
        public Boolean Delete(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int32 iD) =>
        VKBelegeZKDItem.Delete(Adapter, belID, mandant, iD);

        public VKBelegeZKDSet GetList(global::System.Int16 mandant) =>
            VKBelegeZKDSet.Fetch(Adapter, mandant);

        public VKBelegeZKDSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeZKDSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
