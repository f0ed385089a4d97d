using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintZuschlag table, keyed by connID, a 16-bit iD, infodruckId and
    /// infodruckDatum.
    /// </summary>
    public class TempPrintZuschlagFactory : EntityFactory<TempPrintZuschlagItem, TempPrintZuschlagSet>
    {
        public TempPrintZuschlagFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintZuschlagItem Create(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // All four key parts reach the item unchanged; the factory validates nothing.
            return TempPrintZuschlagItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintZuschlagItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // Always fetches without the lock, so the row stays open to updates.
            return TempPrintZuschlagItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintZuschlagItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against UPDATE and DELETE until it
            // is released.
            return TempPrintZuschlagItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintZuschlagItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintZuschlagSet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempPrintZuschlagSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintZuschlagSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempPrintZuschlagSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
