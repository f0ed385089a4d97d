/*
 * Provides create, fetch, delete and list calls for BankverbindungsimportSpaltenItem rows by
 * forwarding to static methods on the item and set types, with this.Adapter first each time. A row
 * is keyed by importdefinition together with the Int16 spalte. Lists are either unfiltered or
 * limited to one importdefinition, and no mandant is involved.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class BankverbindungsimportSpaltenFactory
        : EntityFactory<BankverbindungsimportSpaltenItem, BankverbindungsimportSpaltenSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter lives in the EntityFactory base; nothing else is stored.
        /// </summary>
        public BankverbindungsimportSpaltenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Passes importdefinition then spalte to BankverbindungsimportSpaltenItem.Create, and the
        /// same pair is needed to fetch or delete the row.
        /// </summary>
        public BankverbindungsimportSpaltenItem Create(
            System.String importdefinition, 
            System.Int16 spalte)
        {
            return BankverbindungsimportSpaltenItem.Create(
                this.Adapter, 
                importdefinition, 
                spalte);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public BankverbindungsimportSpaltenItem GetItem(
            System.String importdefinition, 
            System.Int16 spalte)
        {
            return BankverbindungsimportSpaltenItem.Fetch(
                this.Adapter, 
                importdefinition, 
                spalte, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag as given.
        /// </summary>
        public BankverbindungsimportSpaltenItem GetItem(
            System.String importdefinition, 
            System.Int16 spalte, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungsimportSpaltenItem.Fetch(
                this.Adapter, 
                importdefinition, 
                spalte, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from BankverbindungsimportSpaltenItem.Delete for the
        /// importdefinition and spalte pair.
        /// </summary>
        public System.Boolean Delete(
            System.String importdefinition, 
            System.Int16 spalte)
        {
            return BankverbindungsimportSpaltenItem.Delete(
                this.Adapter, 
                importdefinition, 
                spalte);
        }

        /// <summary>
        /// Unfiltered list, the same as GetList(false).
        /// </summary>
        public BankverbindungsimportSpaltenSet GetList()
        {
            return BankverbindungsimportSpaltenSet.Fetch(
                this.Adapter, 
                false);
        }


        /// <summary>
        /// Unfiltered list with an explicit flag.
        /// </summary>
        public BankverbindungsimportSpaltenSet GetList(
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungsimportSpaltenSet.Fetch(
                this.Adapter, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Lists every spalte row of one importdefinition. This filter has no flagless overload, so
        /// callers pass false explicitly for the default.
        /// </summary>
        public BankverbindungsimportSpaltenSet GetList(
            System.String importdefinition, 
            System.Boolean uncommittedSnapshot)
        {
            return BankverbindungsimportSpaltenSet.Fetch(
                this.Adapter, 
                importdefinition, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
