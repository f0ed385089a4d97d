
/*
 * Forwards calls for DatevsteuerschluesselItem, keyed by the single short datevSteuerschluessel,
 * and for the unfiltered DatevsteuerschluesselSet. Each call passes the shared Adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DatevsteuerschluesselFactory : EntityFactory<DatevsteuerschluesselItem, DatevsteuerschluesselSet>
    {
        public DatevsteuerschluesselFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The key has only one part, so there is no mandant to supply.
        /// </summary>
        public DatevsteuerschluesselItem Create(short datevSteuerschluessel)
        {
            return DatevsteuerschluesselItem.Create(Adapter,  datevSteuerschluessel);
        }

        public DatevsteuerschluesselItem GetItem(short datevSteuerschluessel)
        {
            // Fixes uncommittedSnapshot to false; use the next overload to choose it.
            return DatevsteuerschluesselItem.Fetch(Adapter,  datevSteuerschluessel,  false);
        }

        public DatevsteuerschluesselItem GetItem(short datevSteuerschluessel, bool uncommittedSnapshot)
        {
            return DatevsteuerschluesselItem.Fetch(Adapter,  datevSteuerschluessel,  uncommittedSnapshot);
        }

        public bool Delete(short datevSteuerschluessel)
        {
            return DatevsteuerschluesselItem.Delete(Adapter,  datevSteuerschluessel);
        }

        /// <summary>
        /// Fetches the set with no key or mandant filter.
        /// </summary>
        public DatevsteuerschluesselSet GetList()
        {
            return DatevsteuerschluesselSet.Fetch(Adapter,  false);
        }

        public DatevsteuerschluesselSet GetList(bool uncommittedSnapshot)
        {
            return DatevsteuerschluesselSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
