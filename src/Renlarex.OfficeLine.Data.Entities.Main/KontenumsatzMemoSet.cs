using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Kollektion von Einträgen des Eintrags in der Kontenumsatz-Memo-Tabelle (ADBKTOUMM).
    /// </summary>
    [Serializable]
    public class KontenumsatzMemoSet : EntitySet<KontenumsatzMemoItem>
    {
        #region Constructor

        /// <summary>
        /// Konstruktor der Auflistung.
        /// </summary>
        public KontenumsatzMemoSet() : base()
        {
        }

        #endregion
        #region Base Impl

        /// <inherited/>
        public override Type EntityType
        {
            get { return typeof(KontenumsatzMemoItem); }
        }

        #endregion
        #region Data Access Methods
        /// <summary>
        /// Diese Methode erzeugt ein <see cref="KontenumsatzMemoSet"/>-Auflistung anhand der
        /// angegebenen Adapter-Spezifikationen.
        /// </summary>
        /// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
        public static KontenumsatzMemoSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
		/// Diese Methode erzeugt ein <see cref="KontenumsatzMemoSet"/>-Auflistung anhand der
		/// angegebenen Adapter-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontenumsatzMemoSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the client filters the query, so every memo of that client is loaded at once.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Diese Methode erzeugt ein <see cref="KontenumsatzMemoSet"/>-Auflistung anhand der
		/// angegebenen Adapter- und Query-Spezifikationen.
		/// </summary>
		/// <returns>Eine Auflistung der zutreffenden Einträge.</returns>
		public static KontenumsatzMemoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KontenumsatzMemoSet>(parameters);
		}

        /// <summary>
        /// Diese Methode sucht einen Eintrag der Kollektion anhand des angegebenen Schlüsselwertes.
        /// </summary>
        /// <returns>
        /// Der Eintrag des angegebenen Schlüsselwertes, bzw. <c>null</c>, wenn der Eintrag in der Auflistung nicht gefunden wurde.
        /// </returns>
		public KontenumsatzMemoItem FindItem(String kto, Int16 planung, Int16 jahr, Int16 mandant, Int16 journal)
		{
			// Equality on all five key parts over the loaded rows; the first match is returned, or
			// null when none is loaded.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection cond = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The account string is compared as stored, so formatting differences such as padding
			// prevent a match.
			cond.AddEquals("Kto", kto);
			cond.AddEquals("Planung", planung);
			cond.AddEquals("Jahr", jahr);
			cond.AddEquals("Mandant", mandant);
			cond.AddEquals("Journal", journal);
			return FindFirst(cond);
		}
        #endregion
    }
}
