
/*
 * Gives callers one object that reaches BuchungstransferStapelItem and BuchungstransferStapelSet
 * through the Adapter passed to the constructor and held by the base class. Each method forwards
 * its arguments unchanged to a static Create, Fetch or Delete on those types. Single records are
 * addressed by stapel together with mandant, while lists are narrowed by mandant alone.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class BuchungstransferStapelFactory : EntityFactory<BuchungstransferStapelItem, BuchungstransferStapelSet>
    {
        public BuchungstransferStapelFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        public BuchungstransferStapelItem Create(int stapel, short mandant)
        {
            return BuchungstransferStapelItem.Create(Adapter,  stapel,  mandant);
        }

        /// <summary>
        /// Equivalent to calling the next overload with uncommittedSnapshot set to false, so the
        /// two can be swapped without a change in behaviour.
        /// </summary>
        public BuchungstransferStapelItem GetItem(int stapel, short mandant)
        {
            return BuchungstransferStapelItem.Fetch(Adapter,  stapel,  mandant,  false);
        }

        public BuchungstransferStapelItem GetItem(int stapel, short mandant, bool uncommittedSnapshot)
        {
            return BuchungstransferStapelItem.Fetch(Adapter,  stapel,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(int stapel, short mandant)
        {
            return BuchungstransferStapelItem.Delete(Adapter,  stapel,  mandant);
        }

        /// <summary>
        /// Only mandant narrows the list; stapel plays no part here.
        /// </summary>
        public BuchungstransferStapelSet GetList(short mandant)
        {
            return BuchungstransferStapelSet.Fetch(Adapter,  mandant,  false);
        }

        public BuchungstransferStapelSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return BuchungstransferStapelSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
