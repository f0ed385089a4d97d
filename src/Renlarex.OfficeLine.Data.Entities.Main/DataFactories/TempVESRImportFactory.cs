using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// This factory only creates rows; it has no fetch, delete or list of its own.
    /// </summary>
    public class TempVESRImportFactory : EntityFactory<TempVESRImportItem, TempVESRImportSet>
    {
        public TempVESRImportFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempVESRImportItem Create()
        {
            // Create takes no key, so the item must supply it.
            return TempVESRImportItem.Create(Adapter);
        }
    }

}
