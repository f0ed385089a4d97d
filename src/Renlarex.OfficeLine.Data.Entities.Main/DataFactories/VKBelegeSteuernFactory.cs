/*
 * Forwards create, fetch, delete and list requests for VKBelegeSteuernItem and VKBelegeSteuernSet
 * to their static methods, supplying the Adapter from the EntityFactory base. Items are keyed by
 * belID, mandant and steuercode.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegeSteuernFactory : EntityFactory<VKBelegeSteuernItem, VKBelegeSteuernSet>
    {
        public VKBelegeSteuernFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// Here mandant comes second and steuercode last, and both are Int16. So Create(5, 3, 1)
        /// and Create(5, 1, 3) both compile but reach the Item with mandant and steuercode
        /// exchanged.
        /// </summary>
        public VKBelegeSteuernItem Create(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int16 steuercode) =>
        VKBelegeSteuernItem.Create(Adapter, belID, mandant, steuercode);

        public VKBelegeSteuernItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int16 steuercode) =>
        VKBelegeSteuernItem.Fetch(Adapter, belID, mandant, steuercode);

        public VKBelegeSteuernItem GetItem(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int16 steuercode, Boolean uncommittedSnapshot) =>
        VKBelegeSteuernItem.Fetch(Adapter, belID, mandant, steuercode, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belID, global::System.Int16 mandant, global::System.Int16 steuercode) =>
        VKBelegeSteuernItem.Delete(Adapter, belID, mandant, steuercode);

        /// <summary>
        /// Lists by mandant only; steuercode takes no part in this call.
        /// </summary>
        public VKBelegeSteuernSet GetList(global::System.Int16 mandant) =>
            VKBelegeSteuernSet.Fetch(Adapter, mandant);

        public VKBelegeSteuernSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegeSteuernSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
