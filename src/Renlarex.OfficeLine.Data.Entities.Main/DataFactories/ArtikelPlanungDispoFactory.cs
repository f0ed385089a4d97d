/*
 * Acts as a thin facade over ArtikelPlanungDispoItem and ArtikelPlanungDispoSet: each method
 * passes this.Adapter and its own arguments straight to a static Create, Fetch or Delete. Records
 * are keyed by posID plus mandant, and lists are filtered by mandant.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class ArtikelPlanungDispoFactory
        : EntityFactory<ArtikelPlanungDispoItem, ArtikelPlanungDispoSet>
    {
        #region Constructors

        /// <summary>
        /// Adapter handling is left to the EntityFactory base; the methods read it back through
        /// this.Adapter.
        /// </summary>
        public ArtikelPlanungDispoFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Builds the item through ArtikelPlanungDispoItem.Create with posID and mandant as the
        /// key, in that order.
        /// </summary>
        public ArtikelPlanungDispoItem Create(
            System.Int32 posID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungDispoItem.Create(
                this.Adapter, 
                posID, 
                mandant);
        }


        /// <summary>
        /// Default read, in which uncommittedSnapshot is passed as false.
        /// </summary>
        public ArtikelPlanungDispoItem GetItem(
            System.Int32 posID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungDispoItem.Fetch(
                this.Adapter, 
                posID, 
                mandant, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag in place of the fixed false.
        /// </summary>
        public ArtikelPlanungDispoItem GetItem(
            System.Int32 posID, 
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungDispoItem.Fetch(
                this.Adapter, 
                posID, 
                mandant, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// Reports the result of ArtikelPlanungDispoItem.Delete without altering it.
        /// </summary>
        public System.Boolean Delete(
            System.Int32 posID, 
            System.Int16 mandant)
        {
            return ArtikelPlanungDispoItem.Delete(
                this.Adapter, 
                posID, 
                mandant);
        }

        /// <summary>
        /// Equivalent to GetList(mandant, false).
        /// </summary>
        public ArtikelPlanungDispoSet GetList(System.Int16 mandant)
        {
            return ArtikelPlanungDispoSet.Fetch(
                this.Adapter, 
                mandant, 
                false);
        }


        /// <summary>
        /// Mandant is the sole filter available for this set; the flag is passed through untouched.
        /// </summary>
        public ArtikelPlanungDispoSet GetList(
            System.Int16 mandant, 
            System.Boolean uncommittedSnapshot)
        {
            return ArtikelPlanungDispoSet.Fetch(
                this.Adapter, 
                mandant, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
