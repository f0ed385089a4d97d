/*
 * Wraps VStVerguetungAItem and VStVerguetungASet so that they are reached through the
 * IEntityAdapter held by the EntityFactory base. Items are keyed by paketNr and mandant, and lists
 * by mandant. Every method is one forwarding call with Adapter first.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VStVerguetungAFactory : EntityFactory<VStVerguetungAItem, VStVerguetungASet>
    {
        public VStVerguetungAFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// paketNr plus mandant is the whole key. VStVerguetungOpAFactory takes the same paketNr
        /// and mandant, preceded by seqNr.
        /// </summary>
        public VStVerguetungAItem Create(global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungAItem.Create(Adapter, paketNr, mandant);

        public VStVerguetungAItem GetItem(global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungAItem.Fetch(Adapter, paketNr, mandant);

        public VStVerguetungAItem GetItem(global::System.Int32 paketNr, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VStVerguetungAItem.Fetch(Adapter, paketNr, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 paketNr, global::System.Int16 mandant) =>
        VStVerguetungAItem.Delete(Adapter, paketNr, mandant);

        public VStVerguetungASet GetList(global::System.Int16 mandant) =>
            VStVerguetungASet.Fetch(Adapter, mandant);

        public VStVerguetungASet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VStVerguetungASet.Fetch(Adapter, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
