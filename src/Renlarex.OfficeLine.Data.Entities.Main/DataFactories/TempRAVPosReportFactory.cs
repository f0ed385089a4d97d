using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempRAVPosReport, keyed by connID, rahmenID, mode, reportPosID and mandant.
    /// </summary>
    public class TempRAVPosReportFactory : EntityFactory<TempRAVPosReportItem, TempRAVPosReportSet>
    {
        public TempRAVPosReportFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempRAVPosReportItem Create(int connID, int rahmenID, short mode, int reportPosID, short mandant)
        {
            // mode belongs to the key, so each mode value gives a separate row for the same
            // position.
            return TempRAVPosReportItem.Create(Adapter, connID, rahmenID, mode, reportPosID, mandant);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempRAVPosReportItem GetItem(int connID, int rahmenID, short mode, int reportPosID, short mandant)
        {
            // All five key parts must match, and the fetch takes no lock.
            return TempRAVPosReportItem.Fetch(Adapter, connID, rahmenID, mode, reportPosID, mandant, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRAVPosReportItem GetItem(int connID, int rahmenID, short mode, int reportPosID, short mandant, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects later changes to the row until it is released.
            return TempRAVPosReportItem.Fetch(Adapter, connID, rahmenID, mode, reportPosID, mandant, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, int rahmenID, short mode, int reportPosID, short mandant)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempRAVPosReportItem.Delete(Adapter, connID, rahmenID, mode, reportPosID, mandant);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempRAVPosReportSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TempRAVPosReportSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRAVPosReportSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TempRAVPosReportSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
