using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempRAVReport, keyed by connID, rahmenID, mode and mandant, without a position
    /// part.
    /// </summary>
    public class TempRAVReportFactory : EntityFactory<TempRAVReportItem, TempRAVReportSet>
    {
        public TempRAVReportFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempRAVReportItem Create(int connID, int rahmenID, short mode, short mandant)
        {
            // Each mode value gives its own row for the same rahmenID.
            return TempRAVReportItem.Create(Adapter, connID, rahmenID, mode, mandant);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempRAVReportItem GetItem(int connID, int rahmenID, short mode, short mandant)
        {
            // All four key parts must match, and the fetch takes no lock.
            return TempRAVReportItem.Fetch(Adapter, connID, rahmenID, mode, mandant, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRAVReportItem GetItem(int connID, int rahmenID, short mode, short mandant, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TempRAVReportItem.Fetch(Adapter, connID, rahmenID, mode, mandant, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, int rahmenID, short mode, short mandant)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempRAVReportItem.Delete(Adapter, connID, rahmenID, mode, mandant);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempRAVReportSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TempRAVReportSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRAVReportSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TempRAVReportSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
