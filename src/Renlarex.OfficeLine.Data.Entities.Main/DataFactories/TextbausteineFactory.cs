using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for Textbausteine, keyed by textbaustein, sprache, klasse and mandant.
    /// </summary>
    public class TextbausteineFactory : EntityFactory<TextbausteineItem, TextbausteineSet>
    {
        public TextbausteineFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TextbausteineItem Create(string textbaustein, string sprache, short klasse, short mandant)
        {
            // sprache and klasse are key parts, so one text block name can have several rows.
            return TextbausteineItem.Create(Adapter, textbaustein, sprache, klasse, mandant);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TextbausteineItem GetItem(string textbaustein, string sprache, short klasse, short mandant)
        {
            // All four key parts must match, and the fetch takes no lock.
            return TextbausteineItem.Fetch(Adapter, textbaustein, sprache, klasse, mandant, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteineItem GetItem(string textbaustein, string sprache, short klasse, short mandant, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot keeps the row locked against changes until it is
            // released.
            return TextbausteineItem.Fetch(Adapter, textbaustein, sprache, klasse, mandant, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(string textbaustein, string sprache, short klasse, short mandant)
        {
            // The bool result comes from the item's Delete unchanged.
            return TextbausteineItem.Delete(Adapter, textbaustein, sprache, klasse, mandant);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TextbausteineSet GetList(short mandant)
        {
            // Only rows of the given client company are listed.
            return TextbausteineSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TextbausteineSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TextbausteineSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
