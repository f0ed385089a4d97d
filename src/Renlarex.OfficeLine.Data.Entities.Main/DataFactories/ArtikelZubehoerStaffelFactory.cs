/*
 * Routes create, fetch, delete and list calls for ArtikelZubehoerStaffelItem rows to static
 * methods of the item and set types, passing this.Adapter first on every call. A row is keyed by
 * zubehoerID, mandant, staffelart and a Decimal ursprungMengePreis, so a price or quantity value
 * is part of its identity. Lists cover a mandant or the rows of one zubehoerID.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelZubehoerStaffelFactory
        : EntityFactory<ArtikelZubehoerStaffelItem, ArtikelZubehoerStaffelSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter lives in the EntityFactory base and is read through this.Adapter.
        /// </summary>
        public ArtikelZubehoerStaffelFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// mandant and staffelart are adjacent Int16 values, so swapping them compiles without
        /// complaint. The Decimal is passed on as received, and the same value is needed to fetch
        /// or delete the row later.
        /// </summary>
        public ArtikelZubehoerStaffelItem Create(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Int16 staffelart, 
            System.Decimal ursprungMengePreis)
        {
            return ArtikelZubehoerStaffelItem.Create(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                staffelart, 
                ursprungMengePreis);
        }


        /// <summary>
        /// Fetch with uncommittedSnapshot fixed at false.
        /// </summary>
        public ArtikelZubehoerStaffelItem GetItem(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Int16 staffelart, 
            System.Decimal ursprungMengePreis)
        {
            return ArtikelZubehoerStaffelItem.Fetch(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                staffelart, 
                ursprungMengePreis, 
                false);
        }


        /// <summary>
        /// Same four-part key as above, with the caller's flag forwarded unchanged.
        /// </summary>
        public ArtikelZubehoerStaffelItem GetItem(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Int16 staffelart, 
            System.Decimal ursprungMengePreis, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelZubehoerStaffelItem.Fetch(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                staffelart, 
                ursprungMengePreis, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from ArtikelZubehoerStaffelItem.Delete for the full key, including
        /// the Decimal.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Int16 staffelart, 
            System.Decimal ursprungMengePreis)
        {
            return ArtikelZubehoerStaffelItem.Delete(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                staffelart, 
                ursprungMengePreis);
        }

        /// <summary>
        /// Shorthand for GetList(mandant, false).
        /// </summary>
        public ArtikelZubehoerStaffelSet GetList(System.Int16 mandant)
        {
            return ArtikelZubehoerStaffelSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant-wide list with an explicit flag.
        /// </summary>
        public ArtikelZubehoerStaffelSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelZubehoerStaffelSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        }

        /// <summary>
        /// Lists the rows of one zubehoerID within a mandant, across all staffelart and
        /// ursprungMengePreis values. This overload has no flagless form.
        /// </summary>
        public ArtikelZubehoerStaffelSet GetList(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelZubehoerStaffelSet.Fetch(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
