/*
 * Acts as a pass-through facade for BankverbindungsimportItem and BankverbindungsimportSet,
 * handing this.Adapter and the caller's arguments to static Create, Fetch and Delete methods. A
 * record is keyed by the string importdefinition alone, with no mandant, and the list takes no
 * filter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class BankverbindungsimportFactory
        : EntityFactory<BankverbindungsimportItem, BankverbindungsimportSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is passed to the EntityFactory base.
        /// </summary>
        public BankverbindungsimportFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// The importdefinition string is forwarded as received, and the same string identifies the
        /// record for later fetches and deletes.
        /// </summary>
        public BankverbindungsimportItem Create(
            System.String importdefinition)
        {
            return BankverbindungsimportItem.Create(
                this.Adapter, 
                importdefinition);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public BankverbindungsimportItem GetItem(
            System.String importdefinition)
        {
            return BankverbindungsimportItem.Fetch(
                this.Adapter, 
                importdefinition, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag unchanged.
        /// </summary>
        public BankverbindungsimportItem GetItem(
            System.String importdefinition, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungsimportItem.Fetch(
                this.Adapter, 
                importdefinition, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from BankverbindungsimportItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.String importdefinition)
        {
            return BankverbindungsimportItem.Delete(
                this.Adapter, 
                importdefinition);
        }

        /// <summary>
        /// Same as GetList(false).
        /// </summary>
        public BankverbindungsimportSet GetList()
        {
            return BankverbindungsimportSet.Fetch(
                this.Adapter, 
                false);
        }


        /// <summary>
        /// Unfiltered list with the caller's flag.
        /// </summary>
        public BankverbindungsimportSet GetList(
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungsimportSet.Fetch(
                this.Adapter, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
