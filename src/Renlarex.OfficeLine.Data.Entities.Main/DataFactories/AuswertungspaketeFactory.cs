/*
 * Wraps AuswertungspaketeItem and AuswertungspaketeSet: each method forwards this.Adapter and its
 * arguments to a static Create, Fetch or Delete. Records are keyed by the string paket alone, with
 * no mandant, and the list takes no filter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class AuswertungspaketeFactory
        : EntityFactory<AuswertungspaketeItem, AuswertungspaketeSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter lives in the EntityFactory base.
        /// </summary>
        public AuswertungspaketeFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// The paket string is passed on as received, and the same string identifies the record for
        /// later fetches and deletes.
        /// </summary>
        public AuswertungspaketeItem Create(
            System.String paket)
        {
            return AuswertungspaketeItem.Create(
                this.Adapter, 
                paket);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public AuswertungspaketeItem GetItem(
            System.String paket)
        {
            return AuswertungspaketeItem.Fetch(
                this.Adapter, 
                paket, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag unchanged.
        /// </summary>
        public AuswertungspaketeItem GetItem(
            System.String paket, 
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungspaketeItem.Fetch(
                this.Adapter, 
                paket, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from AuswertungspaketeItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.String paket)
        {
            return AuswertungspaketeItem.Delete(
                this.Adapter, 
                paket);
        }

        /// <summary>
        /// Equivalent to GetList(false).
        /// </summary>
        public AuswertungspaketeSet GetList()
        {
            return AuswertungspaketeSet.Fetch(
                this.Adapter, 
                false);
        }


        /// <summary>
        /// Unfiltered list with the caller's flag.
        /// </summary>
        public AuswertungspaketeSet GetList(
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungspaketeSet.Fetch(
                this.Adapter, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
