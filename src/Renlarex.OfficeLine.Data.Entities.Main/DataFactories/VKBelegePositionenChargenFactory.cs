/*
 * Provides one object, built on an IEntityAdapter, for creating, fetching, deleting and listing
 * VKBelegePositionenChargenItem rows. Each method passes the adapter that the EntityFactory base
 * exposes as Adapter to a static method of VKBelegePositionenChargenItem or
 * VKBelegePositionenChargenSet, and returns that method's result unchanged. The class declares no
 * fields, so any state lives in the base and the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VKBelegePositionenChargenFactory : EntityFactory<VKBelegePositionenChargenItem, VKBelegePositionenChargenSet>
    {
        /// <summary>
        /// The adapter goes straight to the base class, and every method below reads it back
        /// through Adapter, so all calls made through one factory use the same adapter.
        /// </summary>
        public VKBelegePositionenChargenFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The six key values are passed by position in exactly this order. belPosID, belPosStID
        /// and platzID are all Int32, so swapping them still compiles but sends the Item the wrong
        /// key.
        /// </summary>
        public VKBelegePositionenChargenItem Create(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String charge, global::System.Int16 mandant, global::System.Int32 bestandsID) =>
        VKBelegePositionenChargenItem.Create(Adapter, belPosID, belPosStID, platzID, charge, mandant, bestandsID);

        public VKBelegePositionenChargenItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String charge, global::System.Int16 mandant, global::System.Int32 bestandsID) =>
        VKBelegePositionenChargenItem.Fetch(Adapter, belPosID, belPosStID, platzID, charge, mandant, bestandsID);

        /// <summary>
        /// Does the same lookup as the overload above and hands uncommittedSnapshot to Fetch
        /// unchanged. The factory does not act on the flag itself.
        /// </summary>
        public VKBelegePositionenChargenItem GetItem(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String charge, global::System.Int16 mandant, global::System.Int32 bestandsID, Boolean uncommittedSnapshot) =>
        VKBelegePositionenChargenItem.Fetch(Adapter, belPosID, belPosStID, platzID, charge, mandant, bestandsID, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 belPosID, global::System.Int32 belPosStID, global::System.Int32 platzID, global::System.String charge, global::System.Int16 mandant, global::System.Int32 bestandsID) =>
        VKBelegePositionenChargenItem.Delete(Adapter, belPosID, belPosStID, platzID, charge, mandant, bestandsID);

        /// <summary>
        /// Lists by mandant only; none of the other key parts take part in this call.
        /// </summary>
        public VKBelegePositionenChargenSet GetList(global::System.Int16 mandant) =>
            VKBelegePositionenChargenSet.Fetch(Adapter, mandant);

        public VKBelegePositionenChargenSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VKBelegePositionenChargenSet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
