using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintUeberweisungSEPA table; like TempPrintUeberweisung, iD is an int,
    /// not Int16.
    /// </summary>
    public class TempPrintUeberweisungSEPAFactory : EntityFactory<TempPrintUeberweisungSEPAItem, TempPrintUeberweisungSEPASet>
    {
        public TempPrintUeberweisungSEPAFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintUeberweisungSEPAItem Create(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // All four key parts reach the item unchanged, with iD kept as an int.
            return TempPrintUeberweisungSEPAItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintUeberweisungSEPAItem GetItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // Always fetches without the lock, so later changes to the row are allowed.
            return TempPrintUeberweisungSEPAItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintUeberweisungSEPAItem GetItem(int connID, int iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot makes later UPDATE or DELETE on the row fail until it is
            // released.
            return TempPrintUeberweisungSEPAItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintUeberweisungSEPAItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintUeberweisungSEPASet GetList()
        {
            // Lists every row with no filter by client company or connection.
            return TempPrintUeberweisungSEPASet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintUeberweisungSEPASet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, changes to the listed rows are rejected while the lock holds.
            return TempPrintUeberweisungSEPASet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
