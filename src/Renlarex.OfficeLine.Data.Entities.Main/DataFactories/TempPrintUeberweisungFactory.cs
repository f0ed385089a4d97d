using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintUeberweisung table; unlike the 16-bit print tables, iD here is a
    /// full int.
    /// </summary>
    public class TempPrintUeberweisungFactory : EntityFactory<TempPrintUeberweisungItem, TempPrintUeberweisungSet>
    {
        public TempPrintUeberweisungFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintUeberweisungItem Create(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // The key types must match the item's Create, so iD cannot be narrowed to Int16 here.
            return TempPrintUeberweisungItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintUeberweisungItem GetItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // Always fetches without the lock, so the row stays open to updates.
            return TempPrintUeberweisungItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintUeberweisungItem GetItem(int connID, int iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against UPDATE and DELETE until it
            // is released.
            return TempPrintUeberweisungItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintUeberweisungItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintUeberweisungSet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempPrintUeberweisungSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintUeberweisungSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TempPrintUeberweisungSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
