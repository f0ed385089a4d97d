using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Kollektion von Einträgen des Eintrags in der Kontendruck-Tabelle (ADBKTODR).
    /// </summary>
    [Serializable]
    public class KontendruckSet : EntitySet<KontendruckItem>
    {
        #region Constructor

        /// <summary>
        /// Konstruktor der Auflistung.
        /// </summary>
        public KontendruckSet() : base()
        {
        }

        #endregion
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KontendruckItem); }
        }

        #endregion
        #region Data Access Methods
        /// <summary>
        /// Diese Methode erzeugt ein <see cref="KontendruckSet"/>-Auflistung anhand der
        /// angegebenen Adapter-Spezifikationen.
        /// </summary>
        /// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
        public static KontendruckSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
		/// Diese Methode erzeugt ein <see cref="KontendruckSet"/>-Auflistung anhand der
		/// angegebenen Adapter-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontendruckSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client narrows the query, so the set can contain rows of every year,
			// account type, account and journal of that client.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Diese Methode erzeugt ein <see cref="KontendruckSet"/>-Auflistung anhand der
		/// angegebenen Adapter- und Query-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontendruckSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KontendruckSet>(parameters);
		}

        /// <summary>
        /// Diese Methode sucht einen Eintrag der Kollektion anhand des angegebenen Schlüsselwertes.
        /// </summary>
        /// <returns>
        /// Der Eintrag des angegebenen Schlüsselwertes, bzw. <c>null</c>, wenn der Eintrag in der Auflistung nicht gefunden wurde.
        /// </returns>
		public KontendruckItem FindItem(Int16 jahr, Int16 ktoTyp, String kto, Int16 journal, Int16 mandant)
		{
			// All five key parts are compared for equality, so a partial key cannot be used here;
			// the first match in load order is returned, or null.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection cond = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			cond.AddEquals("Jahr", jahr);
			cond.AddEquals("KtoTyp", ktoTyp);
			// The account is a string and is compared as stored, so leading zeros or trailing
			// blanks must match the loaded value exactly.
			cond.AddEquals("Kto", kto);
			cond.AddEquals("Journal", journal);
			cond.AddEquals("Mandant", mandant);
			return FindFirst(cond);
		}
        #endregion
    }
}
