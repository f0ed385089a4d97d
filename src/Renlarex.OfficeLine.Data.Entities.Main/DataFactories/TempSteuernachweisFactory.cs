using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempSteuernachweis; GetItem and Delete take iD first and connID second.
    /// </summary>
    public class TempSteuernachweisFactory : EntityFactory<TempSteuernachweisItem, TempSteuernachweisSet>
    {
        public TempSteuernachweisFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempSteuernachweisItem Create(int connID)
        {
            // Only connID is passed, so the item must assign the iD of the new row.
            return TempSteuernachweisItem.Create(Adapter, connID);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempSteuernachweisItem GetItem(int iD, int connID)
        {
            // The arguments go in as iD, then connID, and must not be swapped; the fetch takes no
            // lock.
            return TempSteuernachweisItem.Fetch(Adapter, iD, connID, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSteuernachweisItem GetItem(int iD, int connID, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against changes until it is
            // released.
            return TempSteuernachweisItem.Fetch(Adapter, iD, connID, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int iD, int connID)
        {
            // Same iD-then-connID order as the fetch; the bool result comes from the item
            // unchanged.
            return TempSteuernachweisItem.Delete(Adapter, iD, connID);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempSteuernachweisSet GetList()
        {
            // Lists every row, with no filter by connection.
            return TempSteuernachweisSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSteuernachweisSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempSteuernachweisSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
