/*
 * Forwards create, fetch, delete and list requests for ArtikelVariantenLagerplatzItem records to
 * static methods of the item and set types, giving this.Adapter as the first argument on every
 * call. A record is addressed by artikelnummer, auspraegungID, mandant and platzID together. Lists
 * are filtered by mandant alone.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelVariantenLagerplatzFactory
        : EntityFactory<ArtikelVariantenLagerplatzItem, ArtikelVariantenLagerplatzSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is kept by the EntityFactory base and used through this.Adapter.
        /// </summary>
        public ArtikelVariantenLagerplatzFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// auspraegungID and platzID are both Int32 and are separated by the Int16 mandant. Keep
        /// this order: auspraegungID second, mandant third, platzID last.
        /// </summary>
        public ArtikelVariantenLagerplatzItem Create(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.Int32 platzID)
        {
            return ArtikelVariantenLagerplatzItem.Create(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                platzID);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelVariantenLagerplatzItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.Int32 platzID)
        {
            return ArtikelVariantenLagerplatzItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                platzID, 
                false);
        }


        /// <summary>
        /// Same four-part key as above, with the caller's uncommittedSnapshot passed through
        /// unchanged.
        /// </summary>
        public ArtikelVariantenLagerplatzItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.Int32 platzID, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenLagerplatzItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                platzID, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// The Boolean comes straight from ArtikelVariantenLagerplatzItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.Int16 mandant, 
            System.Int32 platzID)
        {
            return ArtikelVariantenLagerplatzItem.Delete(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                mandant, 
                platzID);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelVariantenLagerplatzSet GetList(System.Int16 mandant)
        {
            return ArtikelVariantenLagerplatzSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant list with an explicit flag. There is no narrower filter by article or platzID
        /// here.
        /// </summary>
        public ArtikelVariantenLagerplatzSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenLagerplatzSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
