/*
 * Provides create, single-record fetch, delete and list fetch for ArtikelMEKAktualisierungItem
 * records by forwarding each call to static methods on the item and set types. Every method passes
 * this.Adapter as the first argument, so all calls run against the adapter handed to the
 * constructor. One record is addressed by four values together: artikelnummer, auspraegungID,
 * datum and mandant. Lists are narrowed by mandant alone.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelMEKAktualisierungFactory
        : EntityFactory<ArtikelMEKAktualisierungItem, ArtikelMEKAktualisierungSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter goes to the EntityFactory base, and the methods below read it back through
        /// this.Adapter; the class keeps no other state.
        /// </summary>
        public ArtikelMEKAktualisierungFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Hands the four key values to ArtikelMEKAktualisierungItem.Create in the order received.
        /// Because datum is part of the key, the same DateTime is needed later to fetch or delete
        /// the record.
        /// </summary>
        public ArtikelMEKAktualisierungItem Create(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.DateTime datum, 
            System.Int16 mandant)
        {
            return ArtikelMEKAktualisierungItem.Create(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                datum, 
                mandant);
        }


        /// <summary>
        /// Overload that fixes uncommittedSnapshot at false before delegating to
        /// ArtikelMEKAktualisierungItem.Fetch.
        /// </summary>
        public ArtikelMEKAktualisierungItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.DateTime datum, 
            System.Int16 mandant)
        {
            return ArtikelMEKAktualisierungItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                datum, 
                mandant, 
                false);
        }


        /// <summary>
        /// Same lookup as the overload above, but the caller's uncommittedSnapshot flag is
        /// forwarded unchanged.
        /// </summary>
        public ArtikelMEKAktualisierungItem GetItem(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.DateTime datum, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelMEKAktualisierungItem.Fetch(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                datum, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean that ArtikelMEKAktualisierungItem.Delete reports for the four-part
        /// key; no check is added here.
        /// </summary>
        public System.Boolean Delete(
            System.String artikelnummer, 
            System.Int32 auspraegungID, 
            System.DateTime datum, 
            System.Int16 mandant)
        {
            return ArtikelMEKAktualisierungItem.Delete(
                this.Adapter, 
                artikelnummer, 
                auspraegungID, 
                datum, 
                mandant);
        }

        /// <summary>
        /// Fetches the set for one mandant with the flag fixed at false, so GetList(1) behaves as
        /// GetList(1, false).
        /// </summary>
        public ArtikelMEKAktualisierungSet GetList(System.Int16 mandant)
        {
            return ArtikelMEKAktualisierungSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Flag-taking form of the mandant list; mandant is the sole filter this factory offers for
        /// the set.
        /// </summary>
        public ArtikelMEKAktualisierungSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelMEKAktualisierungSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
