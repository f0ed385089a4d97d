/*
 * Wraps ArtikelVariantenItem and ArtikelVariantenSet: each method passes this.Adapter plus its
 * arguments to a static Create, Fetch or Delete and returns that result. A variant is keyed by
 * artikelnummer, mandant and auspraegungID, and lists are filtered by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelVariantenFactory
        : EntityFactory<ArtikelVariantenItem, ArtikelVariantenSet>
    {
        #region Constructors

        /// <summary>
        /// State is limited to the adapter held by the EntityFactory base.
        /// </summary>
        public ArtikelVariantenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Argument order is artikelnummer, mandant, auspraegungID. This differs from
        /// ArtikelMEKAktualisierungFactory and ArtikelVariantenLagerplatzFactory, where
        /// auspraegungID precedes mandant.
        /// </summary>
        public ArtikelVariantenItem Create(
            System.String artikelnummer, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelVariantenItem.Create(
                this.Adapter, 
                artikelnummer, 
                mandant, 
                auspraegungID);
        }


        /// <summary>
        /// Default lookup, with uncommittedSnapshot passed as false.
        /// </summary>
        public ArtikelVariantenItem GetItem(
            System.String artikelnummer, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelVariantenItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                mandant, 
                auspraegungID, 
                false);
        }


        /// <summary>
        /// Lets the caller set uncommittedSnapshot; the value is forwarded unchanged.
        /// </summary>
        public ArtikelVariantenItem GetItem(
            System.String artikelnummer, 
            System.Int16 mandant, 
            System.Int32 auspraegungID, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                mandant, 
                auspraegungID, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from ArtikelVariantenItem.Delete for the three-part key.
        /// </summary>
        public System.Boolean Delete(
            System.String artikelnummer, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelVariantenItem.Delete(
                this.Adapter, 
                artikelnummer, 
                mandant, 
                auspraegungID);
        }

        /// <summary>
        /// Same as GetList(mandant, false).
        /// </summary>
        public ArtikelVariantenSet GetList(System.Int16 mandant)
        {
            return ArtikelVariantenSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant list with an explicit flag; no per-article filter exists in this factory.
        /// </summary>
        public ArtikelVariantenSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelVariantenSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
