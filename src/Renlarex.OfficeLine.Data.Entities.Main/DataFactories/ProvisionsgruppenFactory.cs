/*
 * Exposes Provisionsgruppen records through static calls on ProvisionsgruppenItem and
 * ProvisionsgruppenSet, each receiving the inherited Adapter. Single records are keyed by mandant
 * and the provisionsgruppe string. Lists cover one mandant, with no finer filter available here.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class ProvisionsgruppenFactory : EntityFactory<ProvisionsgruppenItem, ProvisionsgruppenSet>
    {
        public ProvisionsgruppenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Mandant leads the key here, whereas many sibling factories put it after the other key
        /// values.
        /// </summary>
        public ProvisionsgruppenItem Create(short mandant, string provisionsgruppe)
        {
            return ProvisionsgruppenItem.Create(this.Adapter, mandant, provisionsgruppe);
        }


        /// <summary>
        /// Passes false as the snapshot flag. The overload below lets the caller choose.
        /// </summary>
        public ProvisionsgruppenItem GetItem(short mandant, string provisionsgruppe)
        {
            return ProvisionsgruppenItem.Fetch(this.Adapter, mandant, provisionsgruppe, false);
        }

        public ProvisionsgruppenItem GetItem(short mandant, string provisionsgruppe, bool uncommittedSnapshot)
        {
            return ProvisionsgruppenItem.Fetch(this.Adapter, mandant, provisionsgruppe,
                uncommittedSnapshot);
        }


        public bool Delete(short mandant, string provisionsgruppe)
        {
            return ProvisionsgruppenItem.Delete(this.Adapter, mandant, provisionsgruppe);
        }

        /// <summary>
        /// Returns the set for one mandant with uncommittedSnapshot false.
        /// </summary>
        public ProvisionsgruppenSet GetList(short mandant)
        {
            return ProvisionsgruppenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public ProvisionsgruppenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return ProvisionsgruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
