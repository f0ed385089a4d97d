using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintSteuerSumme table, keyed by connID, a 16-bit iD, infodruckId and
    /// infodruckDatum.
    /// </summary>
    public class TempPrintSteuerSummeFactory : EntityFactory<TempPrintSteuerSummeItem, TempPrintSteuerSummeSet>
    {
        public TempPrintSteuerSummeFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintSteuerSummeItem Create(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // All four key parts reach the item unchanged; the factory itself validates nothing.
            return TempPrintSteuerSummeItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintSteuerSummeItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // Always fetches without the lock, so the row stays open to updates and deletes.
            return TempPrintSteuerSummeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintSteuerSummeItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot makes later UPDATE or DELETE on the row fail until it is
            // released.
            return TempPrintSteuerSummeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintSteuerSummeItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintSteuerSummeSet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempPrintSteuerSummeSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintSteuerSummeSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked against changes until released.
            return TempPrintSteuerSummeSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
