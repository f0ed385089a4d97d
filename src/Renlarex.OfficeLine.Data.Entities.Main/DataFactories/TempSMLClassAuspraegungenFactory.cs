using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempSMLClassAuspraegungen, keyed by connId, classValue, zuordnung, auspraegungId
    /// and merkmal.
    /// </summary>
    public class TempSMLClassAuspraegungenFactory : EntityFactory<TempSMLClassAuspraegungenItem, TempSMLClassAuspraegungenSet>
    {
        public TempSMLClassAuspraegungenFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempSMLClassAuspraegungenItem Create(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
        {
            // The three string key parts go to the item unchanged; the factory does not trim or
            // check them.
            return TempSMLClassAuspraegungenItem.Create(Adapter, connId, classValue, zuordnung, auspraegungId, merkmal);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempSMLClassAuspraegungenItem GetItem(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
        {
            // All five key parts must match, and the fetch takes no lock.
            return TempSMLClassAuspraegungenItem.Fetch(Adapter, connId, classValue, zuordnung, auspraegungId, merkmal, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSMLClassAuspraegungenItem GetItem(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TempSMLClassAuspraegungenItem.Fetch(Adapter, connId, classValue, zuordnung, auspraegungId, merkmal, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempSMLClassAuspraegungenItem.Delete(Adapter, connId, classValue, zuordnung, auspraegungId, merkmal);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempSMLClassAuspraegungenSet GetList()
        {
            // Lists every row; even with connId in the key, there is no per-connection filter.
            return TempSMLClassAuspraegungenSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSMLClassAuspraegungenSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempSMLClassAuspraegungenSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
