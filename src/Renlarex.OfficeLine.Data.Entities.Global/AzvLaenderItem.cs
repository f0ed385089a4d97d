using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'AzvLaender'
    /// </summary>
    [Serializable()]
    public class AzvLaenderItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'LandCode'
        /// </summary>
        public const string LandCodeFieldID = "LandCode";

        /// <summary>
        /// Constant storing entity field identifier for field 'LandKey'
        /// </summary>
        public const string LandKeyFieldID = "LandKey";

        /// <summary>
        /// Constant storing entity field identifier for field 'Land'
        /// </summary>
        public const string LandFieldID = "Land";

        /// <summary>
        /// Constant storing entity field identifier for field 'LandKurz'
        /// </summary>
        public const string LandKurzFieldID = "LandKurz";

        /// <summary>
        /// Constant storing entity field identifier for field 'EUUeberweisung'
        /// </summary>
        public const string EUUeberweisungFieldID = "EUUeberweisung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'AzvLaenderItem'.
        /// </summary>
        public AzvLaenderItem() { }

        /// <summary>
        /// Initializes a new instance of the 'AzvLaenderItem'.
        /// </summary>
        /// <param name="landCode"></param>
        public AzvLaenderItem(String landCode)
        {
            // Only the LandCode key is set; the remaining fields are filled by assignment or by a
            // load.
            LandCode = landCode;
        }

        /// <summary>
        /// Initializes a new instance of the 'AzvLaenderItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public AzvLaenderItem(AzvLaenderItem source)
        {
            // Clone copies the source's state into this instance.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'LandCode'
        /// </summary>
        public String LandCode
        {
            get
            {
                // LandCode is the primary key and is read through the non-nullable getter.
                return GetString(LandCodeFieldID);
            }
            set
            {
                this[LandCodeFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'LandKey'
        /// </summary>
        public Int16? LandKey
        {
            get
            {
                // LandKey is optional and returns null when the column is empty; LandKeyValue
                // gives the non-nullable Int16.
                return GetNullableInt16(LandKeyFieldID);
            }
            set
            {
                this[LandKeyFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'LandKey'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 LandKeyValue
        {
            get
            {
                // This is the non-nullable counterpart of LandKey, hidden from binding.
                return GetInt16(LandKeyFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Land'
        /// </summary>
        public String Land
        {
            get
            {
                return GetString(LandFieldID);
            }
            set
            {
                this[LandFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'LandKurz'
        /// </summary>
        public String LandKurz
        {
            get
            {
                return GetString(LandKurzFieldID);
            }
            set
            {
                this[LandKurzFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'EUUeberweisung'
        /// </summary>
        public Boolean EUUeberweisung
        {
            get
            {
                // The column stores a flag as Int16, and any nonzero value reads as true, so both
                // -1 and 1 give true.
                return Convert.ToBoolean(GetInt16(EUUeberweisungFieldID));
            }
            set
            {
                // True is written as -1, the all-bits-set form, and false as 0; the getter accepts
                // either sign.
                if (value)
                    this[EUUeberweisungFieldID] = (Int16)(-1);
                else
                    this[EUUeberweisungFieldID] = (Int16)0;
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
                return typeof(AzvLaenderItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="landCode"></param>
        public static AzvLaenderItem Create(IEntityAdapter adapter, String landCode)
        {
            // The item is created in memory bound to the adapter and is not persisted until it is
            // saved.
            return new AzvLaenderItem(landCode) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="landCode"></param>
        public static AzvLaenderItem Fetch(IEntityAdapter adapter, String landCode)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, landCode, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="landCode"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static AzvLaenderItem Fetch(IEntityAdapter adapter, String landCode, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The query filters on the single key column LandCode.
            parameters.AddClauseParameter(LandCodeFieldID, landCode);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static AzvLaenderItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Which item comes back when no row matches is decided by the adapter.
            return adapter.Fetch<AzvLaenderItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="landCode"></param>
        public static Boolean Delete(IEntityAdapter adapter, String landCode)
        {
            // A key-only item is enough to identify the row for deletion.
            AzvLaenderItem ent = new AzvLaenderItem(landCode);
            // Returns false rather than throwing when the delete does not succeed.
            return (adapter.TryDelete(ent).IsSucceeded);
        }

        #endregion

        #region Implementations of abstract methods

        /// <summary>
        /// There are no child entities, so the body is intentionally empty.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

        #endregion
    }
}
