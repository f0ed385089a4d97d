using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Factory for TempRahmenvertragPosVorgaenge; its key has seven parts, including mandant,
    /// deletePos and newPos.
    /// </summary>
    public class TempRahmenvertragPosVorgaengeFactory : EntityFactory<TempRahmenvertragPosVorgaengeItem, TempRahmenvertragPosVorgaengeSet>
    {
        public TempRahmenvertragPosVorgaengeFactory(IEntityAdapter adapter) : base(adapter)  { }

        /// <summary>Erstellen und Holen der Entität aus der Datenbank (Neuanlage).</summary>
        /// <returns>Entität über welche auf die Daten der Datenbank-Tabelle zugegriffen werden kann</returns>
        public TempRahmenvertragPosVorgaengeItem Create(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
        {
            // deletePos and newPos belong to the key, so the same positions with other values make
            // a separate row.
            return TempRahmenvertragPosVorgaengeItem.Create(Adapter, connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        public TempRahmenvertragPosVorgaengeItem GetItem(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
        {
            // Every key part, deletePos and newPos included, must match exactly, and the fetch
            // takes no lock.
            return TempRahmenvertragPosVorgaengeItem.Fetch(Adapter, connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos, false);
        }

        /// <summary>Holen der Entität aus der Datenbank. Danach steht die Entität für den Zugriff bereit.</summary>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRahmenvertragPosVorgaengeItem GetItem(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos, bool uncommittedSnapshot)
        {
            // A true uncommittedSnapshot locks the row against UPDATE and DELETE until it is
            // released.
            return TempRahmenvertragPosVorgaengeItem.Fetch(Adapter, connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos, uncommittedSnapshot);
        }

        /// <summary>Löschen einer Datenbank-Zeile über eine Entität-Referenz.</summary>
        /// <remarks>Das eigentliche Löschen geschieht mit der Item-Methode Delete.</remarks>
        public bool Delete(int connId, int rahmenId, int ravPosId, int vorPosId, short mandant, short deletePos, short newPos)
        {
            // All seven key parts must match; the bool result comes from the item unchanged.
            return TempRahmenvertragPosVorgaengeItem.Delete(Adapter, connId, rahmenId, ravPosId, vorPosId, mandant, deletePos, newPos);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        public TempRahmenvertragPosVorgaengeSet GetList(short mandant)
        {
            // Only rows of the given client company are listed, not the whole table.
            return TempRahmenvertragPosVorgaengeSet.Fetch(Adapter, mandant, false);
        }

        /// <returns>SetEntität bestückt mit den eingelesenen Daten.</returns>
        /// <param name="uncommittedSnapshot">Die angeforderte Dateninstanz wird für uncommittetes Lesen gesperrt.
        /// Änderungsoperationen (UPDATE/DELETE) auf gesperrten Dateninstanzen werden abgewiesen.
        /// Die Sperre bleibt erhalten, bis der Datensatz wieder freigegeben wird.</param>
        public TempRahmenvertragPosVorgaengeSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-company filter; with the flag set, the rows stay locked until released.
            return TempRahmenvertragPosVorgaengeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
        }
    }

}
