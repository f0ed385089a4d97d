using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'Portal'
    /// </summary>
    [Serializable()]
    public class PortalItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'Property'
        /// </summary>
        public const string PropertyFieldID = "Property";

        /// <summary>
        /// Constant storing entity field identifier for field 'Value'
        /// </summary>
        public const string ValueFieldID = "Value";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'PortalItem'.
        /// </summary>
        public PortalItem() { }

        /// <summary>
        /// Initializes a new instance of the 'PortalItem'.
        /// </summary>
        /// <param name="property"></param>
        public PortalItem(String property)
        {
            // Property is the sole key; Value stays unset until it is assigned or loaded.
            Property = property;
        }

        /// <summary>
        /// Initializes a new instance of the 'PortalItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public PortalItem(PortalItem source)
        {
            // Clone copies the state of the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'Property'
        /// </summary>
        public String Property
        {
            get
            {
                // Property is the key and is read through the non-nullable getter.
                return GetString(PropertyFieldID);
            }
            set
            {
                this[PropertyFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Value'
        /// </summary>
        public String Value
        {
            get
            {
                // Returns null when no value is stored; use ValueValue where a non-null string is
                // required.
                return GetNullableString(ValueFieldID);
            }
            set
            {
                this[ValueFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Value'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String ValueValue
        {
            get
            {
                // This is the non-nullable counterpart of Value, hidden from binding.
                return GetString(ValueFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Timestamp'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            get
            {
                // The row-version bytes are used by the adapter for concurrency checks.
                return GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the entity type which is represented by this entity item.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PortalItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="property"></param>
        public static PortalItem Create(IEntityAdapter adapter, String property)
        {
            // The setting is created unsaved and bound to the adapter.
            return new PortalItem(property) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="property"></param>
        public static PortalItem Fetch(IEntityAdapter adapter, String property)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, property, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="property"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static PortalItem Fetch(IEntityAdapter adapter, String property, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The query filters on the single Property key column.
            parameters.AddClauseParameter(PropertyFieldID, property);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static PortalItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter decides what is returned when no row matches.
            return adapter.Fetch<PortalItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="property"></param>
        public static Boolean Delete(IEntityAdapter adapter, String property)
        {
            // A key-only item identifies the setting to delete.
            PortalItem ent = new PortalItem(property);
            // Returns false rather than throwing when the delete does not succeed.
            return (adapter.TryDelete(ent).IsSucceeded);
        }

        #endregion

        #region Implementations of abstract methods

        /// <summary>
        /// No child entities exist, so there is nothing to propagate.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

        #endregion
    }
}
