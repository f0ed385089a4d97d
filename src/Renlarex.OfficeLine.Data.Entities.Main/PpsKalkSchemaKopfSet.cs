/*
 * Holds a collection of PpsKalkSchemaKopfItem headers. Its fetches by Mandant end in the
 * parameter-list overload, which asks the adapter for the whole set, and FindItem looks up one
 * header by KalkSchema and Mandant through the base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class PpsKalkSchemaKopfSet : EntitySet<PpsKalkSchemaKopfItem>
    {
        #region Constructors

        /// <summary>
        /// Creates an empty set with no adapter.
        /// </summary>
        public PpsKalkSchemaKopfSet() { }
        #endregion

        /// <summary>
        /// 实体的类型。
        /// </summary>
        /// <remarks>
        /// 子类重载这个属性来区分不同的实体。子类要求等于实体类的类型。
        /// </remarks>
        public override Type EntityType
        {
            get { return typeof(PpsKalkSchemaKopfItem); }
        }

        #region Shortcuts
        public static PpsKalkSchemaKopfSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Fetches every header of one Mandant without the uncommitted snapshot.
            return Fetch(adapter, mandant, false);
        }

        public static PpsKalkSchemaKopfSet Fetch(IEntityAdapter adapter, short mandant,
            bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // A literal column name rather than PpsKalkSchemaKopfItem.MandantFieldID; the two must
            // stay the same string.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsKalkSchemaKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The cast returns null for a null result and throws InvalidCastException for any
            // other type.
            return (PpsKalkSchemaKopfSet) adapter.Fetch<PpsKalkSchemaKopfSet>(parameters);
        }

        /// <summary>根据主键查找指定的PpsKalkSchemaKopfItem对象</summary>
        /// <param name="kalkSchema">KalkSchema</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>找到则返回相应的PpsKalkSchemaKopfItem对象，找不到返回<c>null</c>。</returns>
        public PpsKalkSchemaKopfItem FindItem(string kalkSchema, short mandant)
        {
            // Both key parts go into one predicate, so a header matches only when KalkSchema and
            // Mandant are both equal.
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals("KalkSchema", kalkSchema);
            predicate.AddEquals("Mandant", mandant);
            return FindFirst(predicate);
        }
        #endregion
    }
}
