using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempWaehrungenkurse, keyed by connID, wkz, periode and mandant.
    /// </summary>
    public class TempWaehrungenkurseFactory : EntityFactory<TempWaehrungenkurseItem, TempWaehrungenkurseSet>
    {
        public TempWaehrungenkurseFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempWaehrungenkurseItem Create(int connID, string wkz, int periode, short mandant)
        {
            // periode is a key part, so the same wkz has one row per period and client company.
            return TempWaehrungenkurseItem.Create(Adapter, connID, wkz, periode, mandant);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempWaehrungenkurseItem GetItem(int connID, string wkz, int periode, short mandant)
        {
            // All four key parts must match, and the fetch takes no lock.
            return TempWaehrungenkurseItem.Fetch(Adapter, connID, wkz, periode, mandant, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempWaehrungenkurseItem GetItem(int connID, string wkz, int periode, short mandant, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against changes until it is
            // released.
            return TempWaehrungenkurseItem.Fetch(Adapter, connID, wkz, periode, mandant, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connID, string wkz, int periode, short mandant)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempWaehrungenkurseItem.Delete(Adapter, connID, wkz, periode, mandant);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempWaehrungenkurseSet GetList(short mandant)
        {
            // Rows are filtered by client company only, so rows of every connID are included.
            return TempWaehrungenkurseSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempWaehrungenkurseSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TempWaehrungenkurseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
