using System;
using System.Collections.ObjectModel;

namespace Renlarex.Shared.RealTimeData.Common.MetadataSchema
{
    /// <summary>
    /// Collection for test purposes. 
    /// For the real world it is very probable that a Dictionary-like solution will be more performant.
    /// </summary>
    [Obsolete("for test purposes only!")]
    public class MetadataSchemaList : KeyedCollection<Type, MetadataType>
    {
        /// <summary>
        /// Each schema is keyed by its DataType, so adding two entries with the same type throws,
        /// and a null DataType cannot be used as a key.
        /// </summary>
        protected override Type GetKeyForItem(MetadataType item)
        {
            return item.DataType;
        }
    }
}
