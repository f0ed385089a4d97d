/*
 * Creates, fetches, deletes and lists VWProtokollDetailItem rows through the IEntityAdapter held
 * by the EntityFactory base. Single rows take a four-part key. Lists can cover a whole mandant or
 * be narrowed by the first two key parts. Each method forwards Adapter plus its arguments to one
 * static member of the Item or Set type and returns that result.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VWProtokollDetailFactory : EntityFactory<VWProtokollDetailItem, VWProtokollDetailSet>
    {
        public VWProtokollDetailFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// Three Int32 parts, protokollnummer, protokollKopfPosNummer and protokollDetailPosNummer,
        /// come before mandant. Every call site must keep that order, because the types accept any
        /// arrangement.
        /// </summary>
        public VWProtokollDetailItem Create(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollDetailPosNummer, global::System.Int16 mandant) =>
        VWProtokollDetailItem.Create(Adapter, protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant);

        public VWProtokollDetailItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollDetailPosNummer, global::System.Int16 mandant) =>
        VWProtokollDetailItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant);

        public VWProtokollDetailItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollDetailPosNummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VWProtokollDetailItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant, uncommittedSnapshot);

        public Boolean Delete(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollDetailPosNummer, global::System.Int16 mandant) =>
        VWProtokollDetailItem.Delete(Adapter, protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant);

        public VWProtokollDetailSet GetList(global::System.Int16 mandant) =>
            VWProtokollDetailSet.Fetch(Adapter, mandant);

        public VWProtokollDetailSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollDetailSet.Fetch(Adapter, mandant, uncommittedSnapshot);

        /// <summary>
        /// Passes the first two key parts plus mandant to VWProtokollDetailSet.Fetch and leaves out
        /// protokollDetailPosNummer. For example, protokollnummer 7 and protokollKopfPosNummer 2 go
        /// through as 7, 2, mandant. Only a form that takes uncommittedSnapshot is offered.
        /// </summary>
        public VWProtokollDetailSet GetList(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollDetailSet.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
