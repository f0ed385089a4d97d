
/*
 * Forwards creation, lookup and deletion of ChargenItem records, and mandant-wide reads of
 * ChargenSet, to those types' static members. Every call hands over the Adapter the base class
 * received in the constructor.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ChargenFactory : EntityFactory<ChargenItem, ChargenSet>
    {
        public ChargenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// artikel and charge are both strings, so swapping them compiles silently but addresses a
        /// different key; keep the order identical across Create, GetItem and Delete.
        /// </summary>
        public ChargenItem Create(string artikel, string charge, short mandant)
        {
            return ChargenItem.Create(Adapter,  artikel,  charge,  mandant);
        }

        public ChargenItem GetItem(string artikel, string charge, short mandant)
        {
            // Passes false for uncommittedSnapshot, matching the explicit overload below.
            return ChargenItem.Fetch(Adapter,  artikel,  charge,  mandant,  false);
        }

        public ChargenItem GetItem(string artikel, string charge, short mandant, bool uncommittedSnapshot)
        {
            return ChargenItem.Fetch(Adapter,  artikel,  charge,  mandant,  uncommittedSnapshot);
        }

        public bool Delete(string artikel, string charge, short mandant)
        {
            return ChargenItem.Delete(Adapter,  artikel,  charge,  mandant);
        }

        /// <summary>
        /// Lists are selected by mandant only, not by artikel or charge.
        /// </summary>
        public ChargenSet GetList(short mandant)
        {
            return ChargenSet.Fetch(Adapter,  mandant,  false);
        }

        public ChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ChargenSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
