/*
 * Delegates create, fetch, delete and list operations for BatchesItem records to static methods of
 * the item and set types, passing this.Adapter first on every call. Single-record methods take
 * just the Int32 iD, while both list overloads require a mandant, so lists are scoped by mandant
 * even though items are not.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class BatchesFactory
        : EntityFactory<BatchesItem, BatchesSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is handed to the EntityFactory base and read back as this.Adapter.
        /// </summary>
        public BatchesFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through BatchesItem.Create with the iD alone; no mandant is passed.
        /// </summary>
        public BatchesItem Create(
            System.Int32 iD)
        {
            return BatchesItem.Create(
                this.Adapter, 
                iD);
        }


        /// <summary>
        /// Lookup by iD with uncommittedSnapshot fixed at false.
        /// </summary>
        public BatchesItem GetItem(
            System.Int32 iD)
        {
            return BatchesItem.Fetch(
                this.Adapter, 
                iD, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag unchanged.
        /// </summary>
        public BatchesItem GetItem(
            System.Int32 iD, 
            System.Boolean uncommittedSnapshot)
        {
            return BatchesItem.Fetch(
                this.Adapter, 
                iD, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from BatchesItem.Delete for the given iD.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 iD)
        {
            return BatchesItem.Delete(
                this.Adapter, 
                iD);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public BatchesSet GetList(System.Int16 mandant)
        {
            return BatchesSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-filtered list with the caller's flag; no unfiltered list is offered here.
        /// </summary>
        public BatchesSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BatchesSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
