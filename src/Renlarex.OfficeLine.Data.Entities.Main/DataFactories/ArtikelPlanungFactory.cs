/*
 * Routes create, lookup, delete and list calls for ArtikelPlanungItem records to static methods on
 * the item and set types, always passing this.Adapter first. A record is identified by planID
 * together with mandant, and lists are drawn per mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelPlanungFactory
        : EntityFactory<ArtikelPlanungItem, ArtikelPlanungSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is kept by the EntityFactory base and reached through this.Adapter.
        /// </summary>
        public ArtikelPlanungFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Creates through ArtikelPlanungItem.Create, passing planID then mandant.
        /// </summary>
        public ArtikelPlanungItem Create(
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungItem.Create(
                this.Adapter, 
                planID, 
                mandant);
        }


        /// <summary>
        /// Fixes uncommittedSnapshot at false for the common case.
        /// </summary>
        public ArtikelPlanungItem GetItem(
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungItem.Fetch(
                this.Adapter, 
                planID, 
                mandant, 
                false);
        }


        /// <summary>
        /// Passes the caller's uncommittedSnapshot choice to ArtikelPlanungItem.Fetch as given.
        /// </summary>
        public ArtikelPlanungItem GetItem(
            System.Int32 planID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungItem.Fetch(
                this.Adapter, 
                planID, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Returns the Boolean from ArtikelPlanungItem.Delete for the planID and mandant pair.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 planID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungItem.Delete(
                this.Adapter, 
                planID, 
                mandant);
        }

        /// <summary>
        /// Same result as calling GetList(mandant, false).
        /// </summary>
        public ArtikelPlanungSet GetList(System.Int16 mandant)
        {
            return ArtikelPlanungSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant list with an explicit flag; no narrower filter is offered here.
        /// </summary>
        public ArtikelPlanungSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
