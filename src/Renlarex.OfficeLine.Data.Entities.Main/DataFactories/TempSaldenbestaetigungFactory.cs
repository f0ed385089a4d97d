using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempSaldenbestaetigung, keyed by connID, adresse and the string ktoKo.
    /// </summary>
    public class TempSaldenbestaetigungFactory : EntityFactory<TempSaldenbestaetigungItem, TempSaldenbestaetigungSet>
    {
        public TempSaldenbestaetigungFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempSaldenbestaetigungItem Create(int connID, int adresse, string ktoKo)
        {
            // ktoKo is a key part, so one adresse can own several rows under different ktoKo
            // values.
            return TempSaldenbestaetigungItem.Create(Adapter, connID, adresse, ktoKo);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempSaldenbestaetigungItem GetItem(int connID, int adresse, string ktoKo)
        {
            // All three key parts must match, and the fetch takes no lock.
            return TempSaldenbestaetigungItem.Fetch(Adapter, connID, adresse, ktoKo, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSaldenbestaetigungItem GetItem(int connID, int adresse, string ktoKo, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against changes until it is
            // released.
            return TempSaldenbestaetigungItem.Fetch(Adapter, connID, adresse, ktoKo, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, int adresse, string ktoKo)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempSaldenbestaetigungItem.Delete(Adapter, connID, adresse, ktoKo);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempSaldenbestaetigungSet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempSaldenbestaetigungSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempSaldenbestaetigungSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempSaldenbestaetigungSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
