/*
 * Gives access to VStVerguetungOpAItem and VStVerguetungOpASet through the Adapter of the
 * EntityFactory base. Create, GetItem and Delete take seqNr, paketNr and mandant; GetList takes
 * mandant. Results come back unchanged.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VStVerguetungOpAFactory : EntityFactory<VStVerguetungOpAItem, VStVerguetungOpASet>
    {
        public VStVerguetungOpAFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// seqNr comes before paketNr, and both are Int32, so exchanging them compiles. GetItem and
        /// Delete use this same order.
        /// </summary>
        public VStVerguetungOpAItem Create(global::System.Int32 seqNr, global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungOpAItem.Create(Adapter, seqNr, paketNr, mandant);

        public VStVerguetungOpAItem GetItem(global::System.Int32 seqNr, global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungOpAItem.Fetch(Adapter, seqNr, paketNr, mandant);

        public VStVerguetungOpAItem GetItem(global::System.Int32 seqNr, global::System.Int32 paketNr, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VStVerguetungOpAItem.Fetch(Adapter, seqNr, paketNr, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 seqNr, global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungOpAItem.Delete(Adapter, seqNr, paketNr, mandant);

        /// <summary>
        /// Lists cover a whole mandant; no overload here filters by paketNr.
        /// </summary>
        public VStVerguetungOpASet GetList(global::System.Int16 mandant) =>
            VStVerguetungOpASet.Fetch(Adapter, mandant);

        public VStVerguetungOpASet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VStVerguetungOpASet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
