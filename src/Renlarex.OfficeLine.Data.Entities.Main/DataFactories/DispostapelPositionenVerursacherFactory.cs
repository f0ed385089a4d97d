
/*
 * Gives access to DispostapelPositionenVerursacherItem records through the Adapter supplied at
 * construction. Each record is addressed by a six-part key: dispositionsart, dispoPosID,
 * verursachertyp, verursacherID, verursacherSubID and mandant. Create, GetItem and Delete all pass
 * these in the same order. Lists are read per mandant from DispostapelPositionenVerursacherSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class DispostapelPositionenVerursacherFactory : EntityFactory<DispostapelPositionenVerursacherItem, DispostapelPositionenVerursacherSet>
    {
        public DispostapelPositionenVerursacherFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Three key parts are short (dispositionsart, verursachertyp, mandant) and three are int
        /// (dispoPosID, verursacherID, verursacherSubID). Swaps within either group compile
        /// unnoticed, such as verursacherID with verursacherSubID, so match the order exactly.
        /// </summary>
        public DispostapelPositionenVerursacherItem Create(short dispositionsart, int dispoPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            return DispostapelPositionenVerursacherItem.Create(Adapter,  dispositionsart,  dispoPosID,  verursachertyp,  verursacherID,  verursacherSubID,  mandant);
        }

        public DispostapelPositionenVerursacherItem GetItem(short dispositionsart, int dispoPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // Forwards the six key parts with uncommittedSnapshot fixed to false.
            return DispostapelPositionenVerursacherItem.Fetch(Adapter,  dispositionsart,  dispoPosID,  verursachertyp,  verursacherID,  verursacherSubID,  mandant,  false);
        }

        public DispostapelPositionenVerursacherItem GetItem(short dispositionsart, int dispoPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant, bool uncommittedSnapshot)
        {
            return DispostapelPositionenVerursacherItem.Fetch(Adapter,  dispositionsart,  dispoPosID,  verursachertyp,  verursacherID,  verursacherSubID,  mandant,  uncommittedSnapshot);
        }

        /// <summary>
        /// Needs the full six-part key; there is no overload that deletes by a partial key.
        /// </summary>
        public bool Delete(short dispositionsart, int dispoPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            return DispostapelPositionenVerursacherItem.Delete(Adapter,  dispositionsart,  dispoPosID,  verursachertyp,  verursacherID,  verursacherSubID,  mandant);
        }

        /// <summary>
        /// Selects by mandant only, returning entries for every dispoPosID and every causing entry
        /// of that mandant.
        /// </summary>
        public DispostapelPositionenVerursacherSet GetList(short mandant)
        {
            return DispostapelPositionenVerursacherSet.Fetch(Adapter,  mandant,  false);
        }

        public DispostapelPositionenVerursacherSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return DispostapelPositionenVerursacherSet.Fetch(Adapter,  mandant,  uncommittedSnapshot);
        }
    }
}
