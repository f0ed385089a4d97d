using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Kollektion von Konsolidierungseinträgen der Konsolidierungstabelle (KONSOLIDIERUNG).
    /// </summary>
    [Serializable]
    public class KonsolidierungSet : EntitySet<KonsolidierungItem>
    {
        #region Constructor

        /// <summary>
        /// Konstruktor der Auflistung.
        /// </summary>
        public KonsolidierungSet() : base()
        {
        }

        #endregion
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KonsolidierungItem); }
        }

        #endregion
        #region Data Access Methods
        /// <summary>
        /// Diese Methode erzeugt ein <see cref="KonsolidierungSet"/>-Auflistung anhand der
        /// angegebenen Adapter-Spezifikationen.
        /// </summary>
        /// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
        public static KonsolidierungSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
		/// Diese Methode erzeugt ein <see cref="KonsolidierungSet"/>-Auflistung anhand der
		/// angegebenen Adapter-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KonsolidierungSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			// Builds a query filtered only by client, so the set holds every consolidation row of
			// that client; an empty result yields an empty set rather than null, as far as the
			// adapter fetch allows.
			QueryParameterList parameters = new QueryParameterList();
            // The snapshot flag is set before any clause is added and travels with the parameter
            // list, so the overloads without it always read with the flag false.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Diese Methode erzeugt ein <see cref="KonsolidierungSet"/>-Auflistung anhand der
		/// angegebenen Adapter- und Query-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KonsolidierungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KonsolidierungSet>(parameters);
		}

		/// <summary>
		/// Diese Methode sucht einen Eintrag der Kollektion anhand des angegebenen Schlüsselwertes.
		/// </summary>
		/// <returns>
		/// Der Eintrag des angegebenen Schlüsselwertes, bzw. <c>null</c>, wenn der Eintrag in der Auflistung nicht gefunden wurde.
		/// </returns>
		public KonsolidierungItem FindItem(Int16 mandant)
		{
			// Searches only the rows already loaded into this set, not the table; if the set was
			// fetched for one client, a lookup with another client number finds nothing and
			// returns null.
			return FindFirst("Mandant", mandant);
		}

        #endregion
    }
}
