
/*
 * Connects callers to DruckbelegeKennzeichenItem and DruckbelegeKennzeichenSet through the shared
 * Adapter. A record needs six values: belID, druckbeleg, mandant, typ, druckindex and berichtName.
 * mandant sits third in this key, not last. Lists are chosen by mandant alone.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DruckbelegeKennzeichenFactory : EntityFactory<DruckbelegeKennzeichenItem, DruckbelegeKennzeichenSet>
    {
        public DruckbelegeKennzeichenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// After the int belID come four shorts (druckbeleg, mandant, typ, druckindex) and then the
        /// string berichtName. Any reordering among the four shorts compiles silently but selects a
        /// different record, so copy the order exactly.
        /// </summary>
        public DruckbelegeKennzeichenItem Create(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            return DruckbelegeKennzeichenItem.Create(Adapter,  belID,  druckbeleg,  mandant,  typ,  druckindex,  berichtName);
        }

        public DruckbelegeKennzeichenItem GetItem(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // Forwards all six key parts with false for uncommittedSnapshot.
            return DruckbelegeKennzeichenItem.Fetch(Adapter,  belID,  druckbeleg,  mandant,  typ,  druckindex,  berichtName,  false);
        }

        public DruckbelegeKennzeichenItem GetItem(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName, bool uncommittedSnapshot)
        {
            return DruckbelegeKennzeichenItem.Fetch(Adapter,  belID,  druckbeleg,  mandant,  typ,  druckindex,  berichtName,  uncommittedSnapshot);
        }

        /// <summary>
        /// Removal needs the complete six-part key.
        /// </summary>
        public bool Delete(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            return DruckbelegeKennzeichenItem.Delete(Adapter,  belID,  druckbeleg,  mandant,  typ,  druckindex,  berichtName);
        }

        /// <summary>
        /// Only mandant narrows the list, so every belID, druckbeleg, typ, druckindex and
        /// berichtName for it is included.
        /// </summary>
        public DruckbelegeKennzeichenSet GetList(short mandant)
        {
            return DruckbelegeKennzeichenSet.Fetch(Adapter,  mandant,  false);
        }

        public DruckbelegeKennzeichenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DruckbelegeKennzeichenSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
