using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for the TempPrintSteuerLeer table; every row is keyed by connID, a 16-bit iD,
    /// infodruckId and infodruckDatum together.
    /// </summary>
    public class TempPrintSteuerLeerFactory : EntityFactory<TempPrintSteuerLeerItem, TempPrintSteuerLeerSet>
    {
        public TempPrintSteuerLeerFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempPrintSteuerLeerItem Create(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // All four key parts are passed straight to the item; the factory does no checks of
            // its own.
            return TempPrintSteuerLeerItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempPrintSteuerLeerItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // This overload always fetches without the uncommitted-read lock, so it can be used
            // where a later update must not be rejected.
            return TempPrintSteuerLeerItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintSteuerLeerItem GetItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // With uncommittedSnapshot set, later UPDATE or DELETE on this row is rejected until
            // the lock is released.
            return TempPrintSteuerLeerItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempPrintSteuerLeerItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempPrintSteuerLeerSet GetList()
        {
            // Reads the whole table unfiltered; there is no client-company or connection filter.
            return TempPrintSteuerLeerSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempPrintSteuerLeerSet GetList(bool uncommittedSnapshot)
        {
            // A true flag locks the returned rows for uncommitted reads until they are released.
            return TempPrintSteuerLeerSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }
}
