namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PlanungVerteilungFactory
    /// </summary>
    public class PlanungVerteilungFactory : EntityFactory<PlanungVerteilungItem, PlanungVerteilungSet>
    {
        /// <summary>
        /// Initializes a new instance of the PlanungVerteilungFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PlanungVerteilungFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PlanungVerteilungItem Create(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
        {
            // Seven values form the key; the two strings and the four shorts sit next to each
            // other, so a swapped argument still compiles but targets another record.
            return PlanungVerteilungItem.Create(this.Adapter, planung, mandant, jahr, bereich, kstTyp, kstStelle, konto);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PlanungVerteilungItem GetItem(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
        {
            // Reads the committed state of one distribution line.
            return PlanungVerteilungItem.Fetch(this.Adapter, planung, mandant, jahr, bereich, kstTyp, kstStelle, konto, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PlanungVerteilungItem GetItem(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the line.
            return PlanungVerteilungItem.Fetch(this.Adapter, planung, mandant, jahr, bereich, kstTyp, kstStelle, konto, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
        {
            // All seven key parts must match; a single differing value removes nothing and returns
            // false.
            return PlanungVerteilungItem.Delete(this.Adapter, planung, mandant, jahr, bereich, kstTyp, kstStelle, konto);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PlanungVerteilungSet GetList(short mandant)
        {
            // Lists every distribution line of the company, across all plans, years and cost
            // centres.
            return PlanungVerteilungSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PlanungVerteilungSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same list, read from an uncommitted snapshot when the flag is true.
            return PlanungVerteilungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
