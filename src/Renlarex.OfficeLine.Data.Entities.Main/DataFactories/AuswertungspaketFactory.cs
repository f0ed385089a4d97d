/*
 * Forwards create, fetch, delete and list requests for AuswertungspaketItem records to static item
 * and set methods, passing this.Adapter first. Records are keyed by an Int16 iD alone, with no
 * mandant, and the list is unfiltered.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class AuswertungspaketFactory
        : EntityFactory<AuswertungspaketItem, AuswertungspaketSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is kept by the EntityFactory base.
        /// </summary>
        public AuswertungspaketFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through AuswertungspaketItem.Create using the single Int16 key.
        /// </summary>
        public AuswertungspaketItem Create(
            System.Int16 iD)
        {
            return AuswertungspaketItem.Create(
                this.Adapter, 
                iD);
        }


        /// <summary>
        /// Read with uncommittedSnapshot fixed at false.
        /// </summary>
        public AuswertungspaketItem GetItem(
            System.Int16 iD)
        {
            return AuswertungspaketItem.Fetch(
                this.Adapter, 
                iD, 
                false);
        }


        /// <summary>
        /// Passes the caller's flag through unchanged.
        /// </summary>
        public AuswertungspaketItem GetItem(
            System.Int16 iD, 
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungspaketItem.Fetch(
                this.Adapter, 
                iD, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from AuswertungspaketItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.Int16 iD)
        {
            return AuswertungspaketItem.Delete(
                this.Adapter, 
                iD);
        }

        /// <summary>
        /// Same as GetList(false).
        /// </summary>
        public AuswertungspaketSet GetList()
        {
            return AuswertungspaketSet.Fetch(
                this.Adapter, 
                false);
        }


        /// <summary>
        /// Unfiltered list with an explicit flag.
        /// </summary>
        public AuswertungspaketSet GetList(
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungspaketSet.Fetch(
                this.Adapter, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
