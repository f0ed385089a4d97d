/*
 * Acts as a pass-through facade for ArtikelZubehoerItem and ArtikelZubehoerSet, handing
 * this.Adapter and the caller's arguments to static Create, Fetch and Delete methods. A record is
 * keyed by zubehoerID and mandant, and lists are filtered by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelZubehoerFactory
        : EntityFactory<ArtikelZubehoerItem, ArtikelZubehoerSet>
    {
        #region Constructors

        /// <summary>
        /// Relies on the EntityFactory base to keep the adapter.
        /// </summary>
        public ArtikelZubehoerFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through ArtikelZubehoerItem.Create, passing zubehoerID then mandant.
        /// </summary>
        public ArtikelZubehoerItem Create(
            System.Int32 zubehoerID, 
            System.Int16 mandant)
        {
            return ArtikelZubehoerItem.Create(
                this.Adapter, 
                zubehoerID, 
                mandant);
        }


        /// <summary>
        /// Default read, with uncommittedSnapshot set to false.
        /// </summary>
        public ArtikelZubehoerItem GetItem(
            System.Int32 zubehoerID, 
            System.Int16 mandant)
        {
            return ArtikelZubehoerItem.Fetch(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                false);
        }


        /// <summary>
        /// The caller's uncommittedSnapshot value is forwarded as given.
        /// </summary>
        public ArtikelZubehoerItem GetItem(
            System.Int32 zubehoerID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelZubehoerItem.Fetch(
                this.Adapter, 
                zubehoerID, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from ArtikelZubehoerItem.Delete for the zubehoerID and mandant pair.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 zubehoerID, 
            System.Int16 mandant)
        {
            return ArtikelZubehoerItem.Delete(
                this.Adapter, 
                zubehoerID, 
                mandant);
        }

        /// <summary>
        /// Equivalent to GetList(mandant, false).
        /// </summary>
        public ArtikelZubehoerSet GetList(System.Int16 mandant)
        {
            return ArtikelZubehoerSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant is the sole list filter this factory provides.
        /// </summary>
        public ArtikelZubehoerSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelZubehoerSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
