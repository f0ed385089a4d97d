/*
 * Provides create, fetch, delete and list operations for BankverbindungenAItem records by
 * delegating to static methods of the item and set types, with this.Adapter first on every call. A
 * record is keyed by iD and mandant. Lists cover a mandant or the entries for one adresse within
 * it.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class BankverbindungenAFactory
        : EntityFactory<BankverbindungenAItem, BankverbindungenASet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is handed to the EntityFactory base and read back as this.Adapter.
        /// </summary>
        public BankverbindungenAFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through BankverbindungenAItem.Create, passing iD then mandant.
        /// </summary>
        public BankverbindungenAItem Create(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenAItem.Create(
                this.Adapter, 
                iD, 
                mandant);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public BankverbindungenAItem GetItem(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenAItem.Fetch(
                this.Adapter, 
                iD, 
                mandant, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot choice unchanged.
        /// </summary>
        public BankverbindungenAItem GetItem(
            System.Int32 iD, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenAItem.Fetch(
                this.Adapter, 
                iD, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from BankverbindungenAItem.Delete for the iD and mandant pair.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 iD, 
            System.Int16 mandant)
        {
            return BankverbindungenAItem.Delete(
                this.Adapter, 
                iD, 
                mandant);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public BankverbindungenASet GetList(System.Int16 mandant)
        {
            return BankverbindungenASet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's flag.
        /// </summary>
        public BankverbindungenASet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenASet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the list to one adresse inside a mandant. adresse is Int32 and mandant is Int16,
        /// and this overload has no flagless form, so pass false explicitly for the default
        /// behaviour.
        /// </summary>
        public BankverbindungenASet GetList(
            System.Int32 adresse, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungenASet.Fetch(
                this.Adapter, 
                adresse, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
