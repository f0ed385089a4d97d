using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TextbausteinePlatzhalter, keyed only by the platzhalter string, with no
    /// client-company part.
    /// </summary>
    public class TextbausteinePlatzhalterFactory : EntityFactory<TextbausteinePlatzhalterItem, TextbausteinePlatzhalterSet>
    {
        public TextbausteinePlatzhalterFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TextbausteinePlatzhalterItem Create(string platzhalter)
        {
            // Without mandant in the key, each platzhalter value can exist only once across all
            // client companies.
            return TextbausteinePlatzhalterItem.Create(Adapter, platzhalter);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TextbausteinePlatzhalterItem GetItem(string platzhalter)
        {
            // The fetch takes no lock, so the row stays open to changes.
            return TextbausteinePlatzhalterItem.Fetch(Adapter, platzhalter, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteinePlatzhalterItem GetItem(string platzhalter, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TextbausteinePlatzhalterItem.Fetch(Adapter, platzhalter, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(string platzhalter)
        {
            // The bool result comes from the item's Delete unchanged.
            return TextbausteinePlatzhalterItem.Delete(Adapter, platzhalter);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TextbausteinePlatzhalterSet GetList()
        {
            // Lists every row; there is no client-company filter for this table.
            return TextbausteinePlatzhalterSet.Fetch(Adapter, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteinePlatzhalterSet GetList(bool uncommittedSnapshot)
        {
            // With the flag set, the listed rows stay locked until released.
            return TextbausteinePlatzhalterSet.Fetch(Adapter, uncommittedSnapshot);
        }
    }

}
