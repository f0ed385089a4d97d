using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempProtokoll table, keyed by a single int iD.
    /// </summary>
    public class TempProtokollFactory : EntityFactory<TempProtokollItem, TempProtokollSet>
    {
        public TempProtokollFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempProtokollItem Create()
        {
            // Create takes no key, so the item itself must supply the iD of the new row.
            return TempProtokollItem.Create(Adapter);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempProtokollItem GetItem(int iD)
        {
            // Always fetches without the lock, so the row can still be changed.
            return TempProtokollItem.Fetch(Adapter, iD, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempProtokollItem GetItem(int iD, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects later UPDATE or DELETE on the row until it is
            // released.
            return TempProtokollItem.Fetch(Adapter, iD, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int iD)
        {
            // Only iD is needed, and the bool result comes from the item unchanged.
            return TempProtokollItem.Delete(Adapter, iD);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempProtokollSet GetList()
        {
            // Lists every row with no filter.
            return TempProtokollSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempProtokollSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempProtokollSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
