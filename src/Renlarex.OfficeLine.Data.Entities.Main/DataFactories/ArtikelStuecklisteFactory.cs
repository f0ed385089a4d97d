/*
 * Provides create, fetch, delete and list calls for ArtikelStuecklisteItem rows by forwarding to
 * static methods on the item and set types, with this.Adapter leading every argument list. A row
 * is named by stueckliste, element, mandant and auspraegungID in that order. Lists cover a mandant
 * or one stueckliste within it.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelStuecklisteFactory
        : EntityFactory<ArtikelStuecklisteItem, ArtikelStuecklisteSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is passed to the EntityFactory base and read back as this.Adapter.
        /// </summary>
        public ArtikelStuecklisteFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// stueckliste and element are adjacent strings, so swapping them still compiles. Here
        /// mandant comes before auspraegungID, the reverse of ArtikelMEKAktualisierungFactory,
        /// which matters when copying calls between factories.
        /// </summary>
        public ArtikelStuecklisteItem Create(
            System.String stueckliste, 
            System.String element, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelStuecklisteItem.Create(
                this.Adapter, 
                stueckliste, 
                element, 
                mandant, 
                auspraegungID);
        }


        /// <summary>
        /// Fetch with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelStuecklisteItem GetItem(
            System.String stueckliste, 
            System.String element, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelStuecklisteItem.Fetch(
                this.Adapter, 
                stueckliste, 
                element, 
                mandant, 
                auspraegungID, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag to ArtikelStuecklisteItem.Fetch as given.
        /// </summary>
        public ArtikelStuecklisteItem GetItem(
            System.String stueckliste, 
            System.String element, 
            System.Int16 mandant, 
            System.Int32 auspraegungID, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelStuecklisteItem.Fetch(
                this.Adapter, 
                stueckliste, 
                element, 
                mandant, 
                auspraegungID, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Deletes by the same four values in the same order as Create and returns the Boolean from
        /// ArtikelStuecklisteItem.Delete.
        /// </summary>
        public System.Boolean Delete(
            System.String stueckliste, 
            System.String element, 
            System.Int16 mandant, 
            System.Int32 auspraegungID)
        {
            return ArtikelStuecklisteItem.Delete(
                this.Adapter, 
                stueckliste, 
                element, 
                mandant, 
                auspraegungID);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelStuecklisteSet GetList(System.Int16 mandant)
        {
            return ArtikelStuecklisteSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with the caller's flag.
        /// </summary>
        public ArtikelStuecklisteSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelStuecklisteSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Lists the rows of one stueckliste inside a mandant, without filtering by element or
        /// auspraegungID. This overload has no flagless form.
        /// </summary>
        public ArtikelStuecklisteSet GetList(
            System.String stueckliste, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelStuecklisteSet.Fetch(
                this.Adapter, 
                stueckliste, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
