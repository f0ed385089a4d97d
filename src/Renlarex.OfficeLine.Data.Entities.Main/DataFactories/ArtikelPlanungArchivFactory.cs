/*
 * Forwards create, fetch, delete and list requests for ArtikelPlanungArchivItem records to static
 * methods of the item and set types, passing this.Adapter first on every call. A single record is
 * named by archivID, planPosID, planID and mandant together. Lists come in two widths: everything
 * for a mandant, or the rows for one planID within a mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelPlanungArchivFactory
        : EntityFactory<ArtikelPlanungArchivItem, ArtikelPlanungArchivSet>
    {
        #region Constructors

        /// <summary>
        /// Stores nothing itself; the adapter is handed to the EntityFactory base and read back as
        /// this.Adapter.
        /// </summary>
        public ArtikelPlanungArchivFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// The three IDs are all Int32 and sit side by side, so the compiler cannot catch archivID,
        /// planPosID and planID passed in the wrong order. Keep this order when calling.
        /// </summary>
        public ArtikelPlanungArchivItem Create(
            System.Int32 archivID, 
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungArchivItem.Create(
                this.Adapter, 
                archivID, 
                planPosID, 
                planID, 
                mandant);
        }


        /// <summary>
        /// Delegates to ArtikelPlanungArchivItem.Fetch with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelPlanungArchivItem GetItem(
            System.Int32 archivID, 
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungArchivItem.Fetch(
                this.Adapter, 
                archivID, 
                planPosID, 
                planID, 
                mandant, 
                false);
        }


        /// <summary>
        /// Lets the caller choose uncommittedSnapshot; the value reaches
        /// ArtikelPlanungArchivItem.Fetch unchanged.
        /// </summary>
        public ArtikelPlanungArchivItem GetItem(
            System.Int32 archivID, 
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungArchivItem.Fetch(
                this.Adapter, 
                archivID, 
                planPosID, 
                planID, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// The Boolean result comes straight from ArtikelPlanungArchivItem.Delete, using the same
        /// four-part key as Create.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 archivID, 
            System.Int32 planPosID, 
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungArchivItem.Delete(
                this.Adapter, 
                archivID, 
                planPosID, 
                planID, 
                mandant);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelPlanungArchivSet GetList(System.Int16 mandant)
        {
            return ArtikelPlanungArchivSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's uncommittedSnapshot flag passed through.
        /// </summary>
        public ArtikelPlanungArchivSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungArchivSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Narrower list for one planID inside a mandant. This filter has no overload without the
        /// flag, so callers pass false explicitly to match the default used by the other overloads.
        /// </summary>
        public ArtikelPlanungArchivSet GetList(
            System.Int32 planID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungArchivSet.Fetch(
                this.Adapter, 
                planID, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
