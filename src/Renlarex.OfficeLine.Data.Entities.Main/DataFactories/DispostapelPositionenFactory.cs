
/*
 * Passes DispostapelPositionenItem and DispostapelPositionenSet calls through to their static
 * members along with the Adapter. A single record is keyed by iD plus mandant, and lists are
 * selected by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DispostapelPositionenFactory : EntityFactory<DispostapelPositionenItem, DispostapelPositionenSet>
    {
        public DispostapelPositionenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Both iD and mandant must be given; iD alone does not form the key used here.
        /// </summary>
        public DispostapelPositionenItem Create(int iD, short mandant)
        {
            return DispostapelPositionenItem.Create(Adapter,  iD,  mandant);
        }

        public DispostapelPositionenItem GetItem(int iD, short mandant)
        {
            // Delegates with uncommittedSnapshot set to false, matching the overload that follows.
            return DispostapelPositionenItem.Fetch(Adapter,  iD,  mandant,  false);
        }

        public DispostapelPositionenItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
        {
            return DispostapelPositionenItem.Fetch(Adapter,  iD,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(int iD, short mandant)
        {
            return DispostapelPositionenItem.Delete(Adapter,  iD,  mandant);
        }

        /// <summary>
        /// Filters by mandant only; iD plays no part in list reads.
        /// </summary>
        public DispostapelPositionenSet GetList(short mandant)
        {
            return DispostapelPositionenSet.Fetch(Adapter,  mandant,  false);
        }

        public DispostapelPositionenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DispostapelPositionenSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
