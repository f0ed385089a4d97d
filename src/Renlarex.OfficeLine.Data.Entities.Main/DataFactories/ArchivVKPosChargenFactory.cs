/*
 * Forwards create, fetch, delete and list calls for ArchivVKPosChargenItem and
 * ArchivVKPosChargenSet to those types' static methods, adding the Adapter from the EntityFactory
 * base. An item key has seven parts: aenderungsNr, belPosID, belPosStID, platzID, the string
 * charge, mandant and bestandsID. Unlike the PJ Chargen factory, there is no erfassungstyp part.
 * Lists are fetched per mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ArchivVKPosChargenFactory : EntityFactory<ArchivVKPosChargenItem, ArchivVKPosChargenSet>
    {
        /// <summary>
        /// The adapter is stored by the base and read as Adapter below.
        /// </summary>
        public ArchivVKPosChargenFactory(IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// bestandsID follows mandant rather than the other int IDs, and the int parts are
        /// positional, so argument order must match exactly.
        /// </summary>
        public ArchivVKPosChargenItem Create(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
        {
            return ArchivVKPosChargenItem.Create(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID);
        }

        /// <summary>
        /// Fixes uncommittedSnapshot to false; the eight-argument overload lets the caller choose
        /// it.
        /// </summary>
        public ArchivVKPosChargenItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
        {
            return ArchivVKPosChargenItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID, false);
        }

        public ArchivVKPosChargenItem GetItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID, bool uncommittedSnapshot)
        {
            return ArchivVKPosChargenItem.Fetch(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID, uncommittedSnapshot);
        }

        /// <summary>
        /// Takes the same seven-part key and returns ArchivVKPosChargenItem.Delete's result
        /// unchanged.
        /// </summary>
        public bool Delete(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
        {
            return ArchivVKPosChargenItem.Delete(Adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID);
        }

        public ArchivVKPosChargenSet GetList(short mandant)
        {
            return ArchivVKPosChargenSet.Fetch(Adapter, mandant, false);
        }

        /// <summary>
        /// Passes the caller's uncommittedSnapshot on to ArchivVKPosChargenSet.Fetch.
        /// </summary>
        public ArchivVKPosChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ArchivVKPosChargenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    
    }

}
