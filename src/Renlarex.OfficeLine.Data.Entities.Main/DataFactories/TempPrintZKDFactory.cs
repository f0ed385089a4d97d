using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintZKD table, keyed by connID, a 16-bit iD, infodruckId and
    /// infodruckDatum.
    /// </summary>
    public class TempPrintZKDFactory : EntityFactory<TempPrintZKDItem, TempPrintZKDSet>
    {
        public TempPrintZKDFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintZKDItem Create(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // All four key parts reach the item unchanged.
            return TempPrintZKDItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintZKDItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // Always fetches without the lock, so the row can be changed afterwards.
            return TempPrintZKDItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintZKDItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TempPrintZKDItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintZKDItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintZKDSet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempPrintZKDSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintZKDSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, changes to the listed rows are rejected while locked.
            return TempPrintZKDSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
