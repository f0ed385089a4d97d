
/*
 * Wraps DatevSteuertransformationItem and DatevSteuertransformationSet, whose single records are
 * keyed by one short, steuercode. Every call passes the base class's Adapter along.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DatevSteuertransformationFactory : EntityFactory<DatevSteuertransformationItem, DatevSteuertransformationSet>
    {
        public DatevSteuertransformationFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// steuercode is the whole key; there is no mandant part.
        /// </summary>
        public DatevSteuertransformationItem Create(short steuercode)
        {
            return DatevSteuertransformationItem.Create(Adapter,  steuercode);
        }

        public DatevSteuertransformationItem GetItem(short steuercode)
        {
            // Equivalent to the next overload with uncommittedSnapshot set to false.
            return DatevSteuertransformationItem.Fetch(Adapter,  steuercode,  false);
        }

        public DatevSteuertransformationItem GetItem(short steuercode, bool uncommittedSnapshot)
        {
            return DatevSteuertransformationItem.Fetch(Adapter,  steuercode,  uncommittedSnapshot);
        }

        /// <summary>
        /// The bool comes straight from DatevSteuertransformationItem.Delete.
        /// </summary>
        public bool Delete(short steuercode)
        {
            return DatevSteuertransformationItem.Delete(Adapter,  steuercode);
        }

        /// <summary>
        /// Takes no filter, matching the mandant-free key of the single-record methods.
        /// </summary>
        public DatevSteuertransformationSet GetList()
        {
            return DatevSteuertransformationSet.Fetch(Adapter,  false);
        }

        public DatevSteuertransformationSet GetList(bool uncommittedSnapshot)
        {
            return DatevSteuertransformationSet.Fetch(Adapter,  uncommittedSnapshot);
        }
    }
}
