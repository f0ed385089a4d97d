/*
 * Holds PpsKalkSchemaCaptionsItem rows. Its Fetch overloads add no clause parameters and set only
 * the snapshot flag before asking the adapter for the set, and FindItem picks a row by its
 * Variable key.
 */
using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// ps_KalkSchemaCaptions 表的实体集类型类
    /// </summary>
    [Serializable]
    public class PpsKalkSchemaCaptionsSet : EntitySet<PpsKalkSchemaCaptionsItem>
    {
        #region Constructors

        public PpsKalkSchemaCaptionsSet() { }
        #endregion
    /// <summary>
    /// 实体的类型。
    /// </summary>
    /// <remarks>
    /// 子类重载这个属性来区分不同的实体。子类要求等于实体类的类型。
    /// </remarks>
    public override Type EntityType
    {
        get { return typeof(PpsKalkSchemaCaptionsItem); }
    }
        #region Shortcuts
        public static PpsKalkSchemaCaptionsSet Fetch(IEntityAdapter adapter)
        {
            // Passes false for uncommittedSnapshot.
            return Fetch(adapter, false);
        }

        public static PpsKalkSchemaCaptionsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // No clause parameter is added, so unlike the other sets nothing narrows this fetch by
            // Mandant or by key.
            return Fetch(adapter, parameters);
        }

        public static PpsKalkSchemaCaptionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The cast returns null for a null result and throws InvalidCastException for any
            // other type.
            return (PpsKalkSchemaCaptionsSet) adapter.Fetch<PpsKalkSchemaCaptionsSet>(parameters);
        }

        /// <summary>根据主键查找指定的PpsKalkSchemaCaptionsItem对象</summary>
        /// <param name="variable">Variable</param>
        /// <returns>找到则返回相应的PpsKalkSchemaCaptionsItem对象，找不到返回<c>null</c>。</returns>
        public PpsKalkSchemaCaptionsItem FindItem(string variable)
        {
            // Uses the single-field FindFirst overload with the item's own constant instead of a
            // literal, and matches on Variable only.
            return FindFirst(PpsKalkSchemaCaptionsItem.VariableFieldID, variable);
        }
                        #endregion
    }
}
