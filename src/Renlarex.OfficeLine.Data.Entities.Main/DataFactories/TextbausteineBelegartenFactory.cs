using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TextbausteineBelegarten, keyed by textbaustein, belegart and mandant.
    /// </summary>
    public class TextbausteineBelegartenFactory : EntityFactory<TextbausteineBelegartenItem, TextbausteineBelegartenSet>
    {
        public TextbausteineBelegartenFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TextbausteineBelegartenItem Create(string textbaustein, string belegart, short mandant)
        {
            // One text block can have a row for each belegart within a client company.
            return TextbausteineBelegartenItem.Create(Adapter, textbaustein, belegart, mandant);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TextbausteineBelegartenItem GetItem(string textbaustein, string belegart, short mandant)
        {
            // All three key parts must match, and the fetch takes no lock.
            return TextbausteineBelegartenItem.Fetch(Adapter, textbaustein, belegart, mandant, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteineBelegartenItem GetItem(string textbaustein, string belegart, short mandant, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot rejects UPDATE and DELETE on the row until it is
            // released.
            return TextbausteineBelegartenItem.Fetch(Adapter, textbaustein, belegart, mandant, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(string textbaustein, string belegart, short mandant)
        {
            // The bool result comes from the item's Delete unchanged.
            return TextbausteineBelegartenItem.Delete(Adapter, textbaustein, belegart, mandant);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TextbausteineBelegartenSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TextbausteineBelegartenSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteineBelegartenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TextbausteineBelegartenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
