/*
 * Creates, fetches, deletes and lists VWProtokollPositionenItem rows through the Adapter of the
 * EntityFactory base. Single rows take protokollnummer, protokollKopfPosNummer, protokollBelPosNr
 * and mandant. Lists can cover a whole mandant or be narrowed by the first two key parts. Every
 * method is a single forwarding call whose result is returned unchanged.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
#pragma warning disable 1591 // Fehlende XML-Kommentare

    public class VWProtokollPositionenFactory : EntityFactory<VWProtokollPositionenItem, VWProtokollPositionenSet>
    {
        public VWProtokollPositionenFactory(IEntityAdapter adapter) : base(adapter) { }

        /// <summary>
        /// The third key part is protokollBelPosNr, where VWProtokollDetailFactory has
        /// protokollDetailPosNummer; the first two parts and mandant match that factory. All three
        /// Int32 parts must stay in this order.
        /// </summary>
        public VWProtokollPositionenItem Create(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollBelPosNr, global::System.Int16 mandant) =>
        VWProtokollPositionenItem.Create(Adapter, protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant);

        public VWProtokollPositionenItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollBelPosNr, global::System.Int16 mandant) =>
        VWProtokollPositionenItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant);

        public VWProtokollPositionenItem GetItem(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollBelPosNr, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
        VWProtokollPositionenItem.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant, uncommittedSnapshot);

        /// <summary>
        /// Delete needs all four key parts; this class offers no bulk delete by protokollnummer.
        /// </summary>
        public Boolean Delete(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int32 protokollBelPosNr, global::System.Int16 mandant) =>
        VWProtokollPositionenItem.Delete(Adapter, protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant);

        public VWProtokollPositionenSet GetList(global::System.Int16 mandant) =>
            VWProtokollPositionenSet.Fetch(Adapter, mandant);

        public VWProtokollPositionenSet GetList(global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);

        /// <summary>
        /// Passes protokollnummer and protokollKopfPosNummer with mandant to
        /// VWProtokollPositionenSet.Fetch, without protokollBelPosNr. As in the detail factory,
        /// only a form that takes uncommittedSnapshot is offered.
        /// </summary>
        public VWProtokollPositionenSet GetList(global::System.Int32 protokollnummer, global::System.Int32 protokollKopfPosNummer, global::System.Int16 mandant, Boolean uncommittedSnapshot) =>
            VWProtokollPositionenSet.Fetch(Adapter, protokollnummer, protokollKopfPosNummer, mandant, uncommittedSnapshot);

    }

#pragma warning restore 1591
}
