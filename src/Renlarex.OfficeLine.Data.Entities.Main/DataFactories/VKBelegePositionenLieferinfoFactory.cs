/*
 * Gives access to VKBelegePositionenLieferinfoItem and VKBelegePositionenLieferinfoSet through the
 * IEntityAdapter kept by the EntityFactory base. The single-row methods take lieferinfoID and
 * mandant; the list methods take mandant alone. Each method is one forwarding call with Adapter
 * first.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenLieferinfoFactory : EntityFactory<VKBelegePositionenLieferinfoItem, VKBelegePositionenLieferinfoSet>
    {
        public VKBelegePositionenLieferinfoFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// Unlike the position factories, this key starts with lieferinfoID rather than belPosID;
        /// mandant is still the last part.
        /// </summary>
        public VKBelegePositionenLieferinfoItem Create(global::System.Int32 lieferinfoID, global::System.Int16 mandant) =>
        VKBelegePositionenLieferinfoItem.Create(Adapter, lieferinfoID, mandant);

        public VKBelegePositionenLieferinfoItem GetItem(global::System.Int32 lieferinfoID, global::System.Int16 mandant) =>
        VKBelegePositionenLieferinfoItem.Fetch(Adapter, lieferinfoID, mandant);

        public VKBelegePositionenLieferinfoItem GetItem(global::System.Int32 lieferinfoID, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegePositionenLieferinfoItem.Fetch(Adapter, lieferinfoID, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 lieferinfoID, global::System.Int16 mandant) =>
        VKBelegePositionenLieferinfoItem.Delete(Adapter, lieferinfoID, mandant);

        /// <summary>
        /// Both list overloads take only mandant, so getting a single lieferinfoID needs GetItem.
        /// </summary>
        public VKBelegePositionenLieferinfoSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenLieferinfoSet.Fetch(Adapter, mandant);

        public VKBelegePositionenLieferinfoSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenLieferinfoSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
