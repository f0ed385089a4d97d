/*
 * Creates, fetches, deletes and lists VKBelegePositionenSerienNrItem entries through the
 * IEntityAdapter held by the EntityFactory base. Single items are addressed by belPosID,
 * belPosStID, platzID, seriennummer and mandant, and lists by mandant. Each method is a one-line
 * pass-through to the matching static member of the Item or Set type.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenSerienNrFactory : EntityFactory<VKBelegePositionenSerienNrItem, VKBelegePositionenSerienNrSet>
    {
        public VKBelegePositionenSerienNrFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// seriennummer is the only String key part and sits between platzID and mandant. This
        /// class forwards it as given, including null, without trimming or checking it.
        /// </summary>
        public VKBelegePositionenSerienNrItem Create(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String seriennummer, global::System.Int16 mandant) =>
        VKBelegePositionenSerienNrItem.Create(Adapter, belPosID, belPosStID, platzID, seriennummer, mandant);

        public VKBelegePositionenSerienNrItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String seriennummer, global::System.Int16 mandant) =>
        VKBelegePositionenSerienNrItem.Fetch(Adapter, belPosID, belPosStID, platzID, seriennummer, mandant);

        /// <summary>
        /// This overload differs from the one above only by the trailing uncommittedSnapshot flag,
        /// which goes to Fetch untouched.
        /// </summary>
        public VKBelegePositionenSerienNrItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String seriennummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VKBelegePositionenSerienNrItem.Fetch(Adapter, belPosID, belPosStID, platzID, seriennummer, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String seriennummer, global::System.Int16 mandant) =>
        VKBelegePositionenSerienNrItem.Delete(Adapter, belPosID, belPosStID, platzID, seriennummer, mandant);

        public VKBelegePositionenSerienNrSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenSerienNrSet.Fetch(Adapter, mandant);

        public VKBelegePositionenSerienNrSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
