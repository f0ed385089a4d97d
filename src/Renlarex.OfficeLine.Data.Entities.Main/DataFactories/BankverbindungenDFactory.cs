/*
 * Delegates create, fetch, delete and list work for BankverbindungenDItem records to static
 * methods of the item and set types, with this.Adapter leading every argument list. A record is
 * identified by iD and mandant. Lists cover a mandant or the rows for a single adresse inside it.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class BankverbindungenDFactory
        : EntityFactory<BankverbindungenDItem, BankverbindungenDSet>
    {
        #region Constructors

        /// <summary>
        /// Adapter storage is left to the EntityFactory base.
        /// </summary>
        public BankverbindungenDFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through BankverbindungenDItem.Create, passing iD then mandant.
        /// </summary>
        public BankverbindungenDItem Create(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenDItem.Create(
                this.Adapter, 
                iD, 
                mandant);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public BankverbindungenDItem GetItem(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenDItem.Fetch(
                this.Adapter, 
                iD, 
                mandant, 
                false);
        }


        /// <summary>
        /// Passes the caller's flag through to BankverbindungenDItem.Fetch.
        /// </summary>
        public BankverbindungenDItem GetItem(
            System.Int32 iD, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenDItem.Fetch(
                this.Adapter, 
                iD, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from BankverbindungenDItem.Delete for the iD and mandant pair.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenDItem.Delete(
                this.Adapter, 
                iD, 
                mandant);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public BankverbindungenDSet GetList(System.Int16 mandant)
        {
            return BankverbindungenDSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's flag.
        /// </summary>
        public BankverbindungenDSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenDSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the list to one adresse within a mandant. The flag must be supplied, because
        /// this filter has no overload without it.
        /// </summary>
        public BankverbindungenDSet GetList(
            System.Int32 adresse, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenDSet.Fetch(
                this.Adapter, 
                adresse, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
