/*
 * Holds a collection of PpsKalkObjektSchemaPlatzItem rows and offers fetches by Mandant alone or
 * by KalkId, KalkIndex and Mandant. Each fetch ends in the parameter-list overload, which asks the
 * adapter for the whole set. FindItem looks up one row by all four key values through the base
 * FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class PpsKalkObjektSchemaPlatzSet : EntitySet<PpsKalkObjektSchemaPlatzItem>
    {
        #region Constructors

        /// <summary>
        /// Creates an empty set with no adapter.
        /// </summary>
        public PpsKalkObjektSchemaPlatzSet() { }
        #endregion

        /// <summary>
        /// 实体的类型。
        /// </summary>
        /// <remarks>
        /// 子类重载这个属性来区分不同的实体。子类要求等于实体类的类型。
        /// </remarks>
        public override Type EntityType
        {
            get { return typeof(PpsKalkObjektSchemaPlatzItem); }
        }

        #region Shortcuts
        public static PpsKalkObjektSchemaPlatzSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Fetches every row of one Mandant without the uncommitted snapshot.
            return Fetch(adapter, mandant, false);
        }

        public static PpsKalkObjektSchemaPlatzSet Fetch(IEntityAdapter adapter, short mandant,
            bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The column name is a literal here, not PpsKalkObjektSchemaPlatzItem.MandantFieldID,
            // so both must stay the same string.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsKalkObjektSchemaPlatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // A null result casts through as null; a result of another type throws
            // InvalidCastException.
            return (PpsKalkObjektSchemaPlatzSet) adapter.Fetch<PpsKalkObjektSchemaPlatzSet>(parameters);
        }

        /// <summary>根据主键查找指定的PpsKalkObjektSchemaPlatzItem对象</summary>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="platzhalter">Platzhalter</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>找到则返回相应的PpsKalkObjektSchemaPlatzItem对象，找不到返回<c>null</c>。</returns>
        public PpsKalkObjektSchemaPlatzItem FindItem(int kalkId, int kalkIndex, string platzhalter, short mandant)
        {
            // All four key parts go into one predicate, so an item matches only when KalkId,
            // KalkIndex, Platzhalter and Mandant are all equal; if several match, only one is
            // returned.
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals("KalkId", kalkId);
            predicate.AddEquals("KalkIndex", kalkIndex);
            predicate.AddEquals("Platzhalter", platzhalter);
            predicate.AddEquals("Mandant", mandant);
            return FindFirst(predicate);
        }

        /// <summary>
        /// Adds no Platzhalter clause, so it returns every placeholder row of one KalkId and
        /// KalkIndex under a Mandant. There is no overload of it without uncommittedSnapshot.
        /// </summary>
        public static PpsKalkObjektSchemaPlatzSet Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex,
            short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("KalkId", kalkId);
            parameters.AddClauseParameter("KalkIndex", kalkIndex);
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
        #endregion
    }
}
