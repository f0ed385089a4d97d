/*
 * Gives VKBelegeStaffelrabatteItem and VKBelegeStaffelrabatteSet an instance entry point built on
 * an IEntityAdapter. Every method prepends the base class's Adapter to its arguments, calls the
 * static Create, Fetch or Delete, and hands back the result unchanged.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeStaffelrabatteFactory : EntityFactory<VKBelegeStaffelrabatteItem, VKBelegeStaffelrabatteSet>
    {
        public VKBelegeStaffelrabatteFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The key is belID and rabattID, both Int32, followed by mandant. Swapping the first two
        /// compiles but passes a different key.
        /// </summary>
        public VKBelegeStaffelrabatteItem Create(global::System.Int32 belID, global::System.Int32 rabattID, global::System.Int16 mandant) =>
        VKBelegeStaffelrabatteItem.Create(Adapter, belID, rabattID, mandant);

        public VKBelegeStaffelrabatteItem GetItem(global::System.Int32 belID, global::System.Int32 rabattID, global::System.Int16 mandant) =>
        VKBelegeStaffelrabatteItem.Fetch(Adapter, belID, rabattID, mandant);

        public VKBelegeStaffelrabatteItem GetItem(global::System.Int32 belID, global::System.Int32 rabattID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegeStaffelrabatteItem.Fetch(Adapter, belID, rabattID, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belID, global::System.Int32 rabattID, global::System.Int16 mandant) =>
        VKBelegeStaffelrabatteItem.Delete(Adapter, belID, rabattID, mandant);

        /// <summary>
        /// Lists for one mandant; belID and rabattID are not used here.
        /// </summary>
        public VKBelegeStaffelrabatteSet GetList(global::System.Int16 mandant) =>
            VKBelegeStaffelrabatteSet.Fetch(Adapter, mandant);

        public VKBelegeStaffelrabatteSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeStaffelrabatteSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
