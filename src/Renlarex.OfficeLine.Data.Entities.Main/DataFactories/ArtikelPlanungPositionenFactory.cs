/*
 * Delegates create, fetch, delete and list operations for ArtikelPlanungPositionenItem records to
 * static methods of the item and set types, with this.Adapter as the first argument each time. A
 * position is addressed by planPosID, planID and mandant. Lists can cover a whole mandant or be
 * narrowed to the positions of one planID.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelPlanungPositionenFactory
        : EntityFactory<ArtikelPlanungPositionenItem, ArtikelPlanungPositionenSet>
    {
        #region Constructors

        /// <summary>
        /// Holds no fields of its own; the adapter lives in the EntityFactory base.
        /// </summary>
        public ArtikelPlanungPositionenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// planPosID comes before planID, and both are Int32, so swapping them still compiles.
        /// Callers must keep this order.
        /// </summary>
        public ArtikelPlanungPositionenItem Create(
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungPositionenItem.Create(
                this.Adapter, 
                planPosID, 
                planID, 
                mandant);
        }


        /// <summary>
        /// Reads the position with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelPlanungPositionenItem GetItem(
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungPositionenItem.Fetch(
                this.Adapter, 
                planPosID, 
                planID, 
                mandant, 
                false);
        }


        /// <summary>
        /// Same key as the overload above; the caller's flag is forwarded unchanged.
        /// </summary>
        public ArtikelPlanungPositionenItem GetItem(
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungPositionenItem.Fetch(
                this.Adapter, 
                planPosID, 
                planID, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// The Boolean returned is whatever ArtikelPlanungPositionenItem.Delete yields for the
        /// three-part key.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungPositionenItem.Delete(
                this.Adapter, 
                planPosID, 
                planID, 
                mandant);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelPlanungPositionenSet GetList(System.Int16 mandant)
        {
            return ArtikelPlanungPositionenSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's uncommittedSnapshot flag.
        /// </summary>
        public ArtikelPlanungPositionenSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungPositionenSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Lists the positions of one planID within a mandant. This overload has no flagless form,
        /// so pass false to match the default used elsewhere.
        /// </summary>
        public ArtikelPlanungPositionenSet GetList(
            System.Int32 planID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungPositionenSet.Fetch(
                this.Adapter, 
                planID, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
