/*
 * Delegates create, fetch, delete and list work for AuswertungskreiseJournaleItem records to
 * static methods of the item and set types, with this.Adapter as the first argument each time. A
 * record is keyed by the pair auswertungskreis and journal, and no mandant appears anywhere.
 * GetList takes no filter, so it returns whatever AuswertungskreiseJournaleSet.Fetch yields for
 * the adapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Encapsulates CRUD operations for data entities
    /// </summary>
    public class AuswertungskreiseJournaleFactory
        : EntityFactory<AuswertungskreiseJournaleItem, AuswertungskreiseJournaleSet>
    {
        #region Constructors

        /// <summary>
        /// The adapter is passed to the EntityFactory base; nothing else is stored.
        /// </summary>
        public AuswertungskreiseJournaleFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        #endregion

        #region Facade methods

        /// <summary>
        /// Both key values are Int16, so reversing auswertungskreis and journal still compiles.
        /// Keep auswertungskreis first.
        /// </summary>
        public AuswertungskreiseJournaleItem Create(
            System.Int16 auswertungskreis, 
            System.Int16 journal)
        {
            return AuswertungskreiseJournaleItem.Create(
                this.Adapter, 
                auswertungskreis, 
                journal);
        }


        /// <summary>
        /// Lookup with uncommittedSnapshot fixed at false.
        /// </summary>
        public AuswertungskreiseJournaleItem GetItem(
            System.Int16 auswertungskreis, 
            System.Int16 journal)
        {
            return AuswertungskreiseJournaleItem.Fetch(
                this.Adapter, 
                auswertungskreis, 
                journal, 
                false);
        }


        /// <summary>
        /// Forwards the caller's uncommittedSnapshot flag as given.
        /// </summary>
        public AuswertungskreiseJournaleItem GetItem(
            System.Int16 auswertungskreis, 
            System.Int16 journal, 
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungskreiseJournaleItem.Fetch(
                this.Adapter, 
                auswertungskreis, 
                journal, 
                uncommittedSnapshot);
        }


        /// <summary>
        /// The Boolean result comes straight from AuswertungskreiseJournaleItem.Delete for the key
        /// pair.
        /// </summary>
        public System.Boolean Delete(
            System.Int16 auswertungskreis, 
            System.Int16 journal)
        {
            return AuswertungskreiseJournaleItem.Delete(
                this.Adapter, 
                auswertungskreis, 
                journal);
        }

        /// <summary>
        /// Unfiltered list with the flag set to false, the same as GetList(false).
        /// </summary>
        public AuswertungskreiseJournaleSet GetList()
        {
            return AuswertungskreiseJournaleSet.Fetch(
                this.Adapter, 
                false);
        }


        /// <summary>
        /// Unfiltered list with the caller's flag.
        /// </summary>
        public AuswertungskreiseJournaleSet GetList(
            System.Boolean uncommittedSnapshot)
        {
            return AuswertungskreiseJournaleSet.Fetch(
                this.Adapter, 
                uncommittedSnapshot);
        } 

        #endregion
    }
}
