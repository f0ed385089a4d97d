/*
 * Exposes create, fetch, delete and list operations for ArtikelVariantenVerpackungenItem records
 * by delegating to static methods on the item and set types, with this.Adapter first each time. A
 * record is keyed by artikelnummer, auspraegungID, mandant and verpackung. Lists can span a
 * mandant or be narrowed to one article variant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelVariantenVerpackungenFactory
        : EntityFactory<ArtikelVariantenVerpackungenItem, ArtikelVariantenVerpackungenSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is handed to the EntityFactory base; the class keeps nothing else.
        /// </summary>
        public ArtikelVariantenVerpackungenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// artikelnummer and verpackung are both strings, at the first and last positions. A call
        /// that swaps them still compiles, so keep the order.
        /// </summary>
        public ArtikelVariantenVerpackungenItem Create(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.String verpackung)
        {
            return ArtikelVariantenVerpackungenItem.Create(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                verpackung);
        }


        /// <summary>
        /// Fetch with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelVariantenVerpackungenItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.String verpackung)
        {
            return ArtikelVariantenVerpackungenItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                verpackung, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag unchanged to
        /// ArtikelVariantenVerpackungenItem.Fetch.
        /// </summary>
        public ArtikelVariantenVerpackungenItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.String verpackung, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenVerpackungenItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                verpackung, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Deletes by the same four key values as Create and returns the Boolean from
        /// ArtikelVariantenVerpackungenItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.String verpackung)
        {
            return ArtikelVariantenVerpackungenItem.Delete(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                verpackung);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelVariantenVerpackungenSet GetList(System.Int16 mandant)
        {
            return ArtikelVariantenVerpackungenSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's flag.
        /// </summary>
        public ArtikelVariantenVerpackungenSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenVerpackungenSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Lists the packaging rows of one article variant. The parameter order here is
        /// artikelnummer, mandant, auspraegungID, which differs from the item key above, where
        /// auspraegungID comes before mandant. Calls must follow this order, for example
        /// GetList("A1", 1, 5, false).
        /// </summary>
        public ArtikelVariantenVerpackungenSet GetList(
            System.String artikelnummer, 
            System.Int16 mandant, 
            System.Int32 auspraegungID, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenVerpackungenSet.Fetch(
                this.Adapter, 
                artikelnummer, 
                mandant, 
                auspraegungID, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
