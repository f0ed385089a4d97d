/*
 * Forwards Rabattmatrix operations to RabattmatrixItem and RabattmatrixSet, each call carrying the
 * Adapter from EntityFactory. An entry is identified by rabattgruppeArtikel, rabattgruppeKunde and
 * mandant. Lists only filter by mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RabattmatrixFactory : EntityFactory<RabattmatrixItem, RabattmatrixSet>
    {
        public RabattmatrixFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Both group keys are strings. Passing rabattgruppeKunde where rabattgruppeArtikel is
        /// expected still compiles and targets the mirrored cell, for example creating (A, K)
        /// instead of (K, A).
        /// </summary>
        public RabattmatrixItem Create(string rabattgruppeArtikel, string rabattgruppeKunde, short mandant)
        {
            return RabattmatrixItem.Create(this.Adapter, rabattgruppeArtikel, rabattgruppeKunde, mandant);
        }


        /// <summary>
        /// The same order rule applies for lookups. This overload fixes uncommittedSnapshot to
        /// false.
        /// </summary>
        public RabattmatrixItem GetItem(string rabattgruppeArtikel, string rabattgruppeKunde, short mandant)
        {
            return RabattmatrixItem.Fetch(this.Adapter, rabattgruppeArtikel, rabattgruppeKunde, mandant, false);
        }

        public RabattmatrixItem GetItem(string rabattgruppeArtikel, string rabattgruppeKunde, short mandant, bool uncommittedSnapshot)
        {
            return RabattmatrixItem.Fetch(this.Adapter, rabattgruppeArtikel, rabattgruppeKunde, mandant,
                uncommittedSnapshot);
        }


        /// <summary>
        /// The bool result is whatever RabattmatrixItem.Delete reports; the factory adds no check
        /// of its own.
        /// </summary>
        public bool Delete(string rabattgruppeArtikel, string rabattgruppeKunde, short mandant)
        {
            return RabattmatrixItem.Delete(this.Adapter, rabattgruppeArtikel, rabattgruppeKunde, mandant);
        }

        public RabattmatrixSet GetList(short mandant)
        {
            return RabattmatrixSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RabattmatrixSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RabattmatrixSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
