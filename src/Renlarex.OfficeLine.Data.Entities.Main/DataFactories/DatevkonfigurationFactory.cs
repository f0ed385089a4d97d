
/*
 * Gives access to DatevkonfigurationItem records, keyed by id and mandant, and to per-mandant
 * DatevkonfigurationSet lists, using the Adapter received in the constructor. It only forwards
 * calls.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DatevkonfigurationFactory : EntityFactory<DatevkonfigurationItem, DatevkonfigurationSet>
    {
        public DatevkonfigurationFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// id is an int and mandant a short, and both are needed together to address one record.
        /// </summary>
        public DatevkonfigurationItem Create(int id, short mandant)
        {
            return DatevkonfigurationItem.Create(Adapter,  id,  mandant);
        }

        public DatevkonfigurationItem GetItem(int id, short mandant)
        {
            // Delegates to the same Fetch as the next overload, with false for
            // uncommittedSnapshot.
            return DatevkonfigurationItem.Fetch(Adapter,  id,  mandant,  false);
        }

        public DatevkonfigurationItem GetItem(int id, short mandant, bool uncommittedSnapshot)
        {
            return DatevkonfigurationItem.Fetch(Adapter,  id,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(int id, short mandant)
        {
            return DatevkonfigurationItem.Delete(Adapter,  id,  mandant);
        }

        /// <summary>
        /// Returns the entries of one mandant; id is not used to narrow the list.
        /// </summary>
        public DatevkonfigurationSet GetList(short mandant)
        {
            return DatevkonfigurationSet.Fetch(Adapter,  mandant,  false);
        }

        public DatevkonfigurationSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DatevkonfigurationSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
