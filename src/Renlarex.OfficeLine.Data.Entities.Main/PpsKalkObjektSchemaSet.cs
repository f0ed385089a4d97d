/*
 * Holds a collection of PpsKalkObjektSchemaItem rows and offers fetches by Mandant alone or by
 * KalkId, KalkIndex and Mandant. Each fetch ends in the parameter-list overload, which asks the
 * adapter for the whole set. FindItem looks up one position by all four key values through the
 * base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class PpsKalkObjektSchemaSet : EntitySet<PpsKalkObjektSchemaItem>
    {
        #region Constructors

        /// <summary>
        /// Creates an empty set with no adapter.
        /// </summary>
        public PpsKalkObjektSchemaSet() { }
        #endregion

        /// <summary>
        /// 实体的类型。
        /// </summary>
        /// <remarks>
        /// 子类重载这个属性来区分不同的实体。子类要求等于实体类的类型。
        /// </remarks>
        public override Type EntityType
        {
            get { return typeof(PpsKalkObjektSchemaItem); }
        }

        #region Shortcuts
        public static PpsKalkObjektSchemaSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Fetches every schema row of one Mandant without the uncommitted snapshot.
            return Fetch(adapter, mandant, false);
        }

        public static PpsKalkObjektSchemaSet Fetch(IEntityAdapter adapter, short mandant,
            bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // A literal column name rather than PpsKalkObjektSchemaItem.MandantFieldID; the two
            // must stay identical.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsKalkObjektSchemaSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The cast returns null for a null result and throws InvalidCastException for any
            // other type.
            return (PpsKalkObjektSchemaSet) adapter.Fetch<PpsKalkObjektSchemaSet>(parameters);
        }

        /// <summary>根据主键查找指定的PpsKalkObjektSchemaItem对象</summary>
        /// <param name="kalkId">Kalk-id</param>
        /// <param name="kalkIndex">Kalk-Index</param>
        /// <param name="schemaPosId">SchemaPosId</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>找到则返回相应的PpsKalkObjektSchemaItem对象，找不到返回<c>null</c>。</returns>
        public PpsKalkObjektSchemaItem FindItem(int kalkId, int kalkIndex, int schemaPosId, short mandant)
        {
            // One predicate holds all four key parts, so an item matches only when KalkId,
            // KalkIndex, SchemaPosId and Mandant all agree.
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals("KalkId", kalkId);
            predicate.AddEquals("KalkIndex", kalkIndex);
            predicate.AddEquals("SchemaPosId", schemaPosId);
            predicate.AddEquals("Mandant", mandant);
            return FindFirst(predicate);
        }

        /// <summary>
        /// Has no SchemaPosId clause, so it returns every position of one KalkId and KalkIndex
        /// under a Mandant, for example all rows with KalkId 12, KalkIndex 1 and Mandant 3.
        /// </summary>
        public static PpsKalkObjektSchemaSet Fetch(IEntityAdapter adapter, int kalkId, int kalkIndex,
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
