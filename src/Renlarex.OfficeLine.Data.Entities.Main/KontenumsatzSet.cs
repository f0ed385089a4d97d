using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Kollektion von Einträgen des Eintrags in der Kontenumsatz-Tabelle (ADBKTOUM).
    /// </summary>
    [Serializable]
    public class KontenumsatzSet : EntitySet<KontenumsatzItem>
    {
        #region Constructor

        /// <summary>
        /// Konstruktor der Auflistung.
        /// </summary>
        public KontenumsatzSet() : base()
        {
        }

        #endregion
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KontenumsatzItem); }
        }

        #endregion
        #region Data Access Methods
        /// <summary>
        /// Diese Methode erzeugt ein <see cref="KontenumsatzSet"/>-Auflistung anhand der
        /// angegebenen Adapter-Spezifikationen.
        /// </summary>
        /// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
        public static KontenumsatzSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
		/// Diese Methode erzeugt ein <see cref="KontenumsatzSet"/>-Auflistung anhand der
		/// angegebenen Adapter-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontenumsatzSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every turnover of the client across all periods, currencies and journals,
			// which can be many rows.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Diese Methode erzeugt ein <see cref="KontenumsatzSet"/>-Auflistung anhand der
		/// angegebenen Adapter- und Query-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontenumsatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KontenumsatzSet>(parameters);
		}

        /// <summary>
        /// Diese Methode sucht einen Eintrag der Kollektion anhand des angegebenen Schlüsselwertes.
        /// </summary>
        /// <returns>
        /// Der Eintrag des angegebenen Schlüsselwertes, bzw. <c>null</c>, wenn der Eintrag in der Auflistung nicht gefunden wurde.
        /// </returns>
		public KontenumsatzItem FindItem(String kto, Int32 periode, String wKz, Int16 anlagenbuchung, Int16 planung, Int16 ktoTyp, Int16 mandant, Int16 journal)
		{
			// All eight key parts are compared over the loaded rows only; the first match is
			// returned, or null.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection cond = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			cond.AddEquals("Kto", kto);
			cond.AddEquals("Periode", periode);
			cond.AddEquals("WKz", wKz);
			cond.AddEquals("Anlagenbuchung", anlagenbuchung);
			// Planning and real entries differ only by this value, so passing the wrong one finds
			// the other kind of row or none.
			cond.AddEquals("Planung", planung);
			cond.AddEquals("KtoTyp", ktoTyp);
			cond.AddEquals("Mandant", mandant);
			cond.AddEquals("Journal", journal);
			return FindFirst(cond);
		}
        #endregion
    }
}
