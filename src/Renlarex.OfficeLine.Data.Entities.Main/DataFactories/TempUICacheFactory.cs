using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempUICache, keyed by mandant, wert and art.
    /// </summary>
    public class TempUICacheFactory : EntityFactory<TempUICacheItem, TempUICacheSet>
    {
        public TempUICacheFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempUICacheItem Create(short mandant, string wert, string art)
        {
            // wert and art are both key parts, so one wert can have a row for each art.
            return TempUICacheItem.Create(Adapter, mandant, wert, art);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempUICacheItem GetItem(short mandant, string wert, string art)
        {
            // All three key parts must match, and the fetch takes no lock.
            return TempUICacheItem.Fetch(Adapter, mandant, wert, art, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempUICacheItem GetItem(short mandant, string wert, string art, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TempUICacheItem.Fetch(Adapter, mandant, wert, art, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(short mandant, string wert, string art)
        {
            // The bool result comes from the item's Delete unchanged.
            return TempUICacheItem.Delete(Adapter, mandant, wert, art);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempUICacheSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TempUICacheSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempUICacheSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TempUICacheSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
