using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TransferProtokoll, keyed by mandant, downloadID, streamID and belID.
    /// </summary>
    public class TransferProtokollFactory : EntityFactory<TransferProtokollItem, TransferProtokollSet>
    {
        public TransferProtokollFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TransferProtokollItem Create(short mandant, int downloadID, int streamID, int belID)
        {
            // All four key parts go to the item unchanged; the factory validates nothing.
            return TransferProtokollItem.Create(Adapter, mandant, downloadID, streamID, belID);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TransferProtokollItem GetItem(short mandant, int downloadID, int streamID, int belID)
        {
            // All four key parts must match, and the fetch takes no lock.
            return TransferProtokollItem.Fetch(Adapter, mandant, downloadID, streamID, belID, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TransferProtokollItem GetItem(short mandant, int downloadID, int streamID, int belID, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against changes until it is
            // released.
            return TransferProtokollItem.Fetch(Adapter, mandant, downloadID, streamID, belID, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(short mandant, int downloadID, int streamID, int belID)
        {
            // The bool result comes from the item's Delete unchanged.
            return TransferProtokollItem.Delete(Adapter, mandant, downloadID, streamID, belID);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TransferProtokollSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TransferProtokollSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TransferProtokollSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TransferProtokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
