using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'IntrastatWaren'
    /// </summary>
    [Serializable()]
    public class IntrastatWarenItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'lfdNr'
        /// </summary>
        public const string lfdNrFieldID = "lfdNr";

        /// <summary>
        /// Constant storing entity field identifier for field 'Parent'
        /// </summary>
        public const string ParentValueFieldID = "Parent";

        /// <summary>
        /// Constant storing entity field identifier for field 'Kapitel'
        /// </summary>
        public const string KapitelFieldID = "Kapitel";

        /// <summary>
        /// Constant storing entity field identifier for field 'Warennummer'
        /// </summary>
        public const string WarennummerFieldID = "Warennummer";

        /// <summary>
        /// Constant storing entity field identifier for field 'Warenbezeichnung'
        /// </summary>
        public const string WarenbezeichnungFieldID = "Warenbezeichnung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Mengeneinheit'
        /// </summary>
        public const string MengeneinheitFieldID = "Mengeneinheit";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'IntrastatWarenItem'.
        /// </summary>
        public IntrastatWarenItem() { }

        /// <summary>
        /// Initializes a new instance of the 'IntrastatWarenItem'.
        /// </summary>
        /// <param name="lfdNr"></param>
        public IntrastatWarenItem(Int32 lfdNr)
        {
            // lfdNr is the sole key; Parent and the other fields stay unset until assigned or
            // loaded.
            LfdNr = lfdNr;
        }

        /// <summary>
        /// Initializes a new instance of the 'IntrastatWarenItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public IntrastatWarenItem(IntrastatWarenItem source)
        {
            // Clone copies the state of the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'lfdNr'
        /// </summary>
        public Int32 LfdNr
        {
            get
            {
                // The constant keeps the lowercase column name "lfdNr" even though the property is
                // LfdNr, so use the constant in queries.
                return GetInt32(lfdNrFieldID);
            }
            set
            {
                this[lfdNrFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Parent'
        /// </summary>
        public Int32? ParentValue
        {
            get
            {
                // Parent is exposed as ParentValue and returns null when the column is empty;
                // ParentValueValue gives the non-nullable Int32.
                return GetNullableInt32(ParentValueFieldID);
            }
            set
            {
                this[ParentValueFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Parent'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 ParentValueValue
        {
            get
            {
                // This non-nullable counterpart is named ParentValueValue because the nullable
                // property is already called ParentValue.
                return GetInt32(ParentValueFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Kapitel'
        /// </summary>
        public Int16? Kapitel
        {
            get
            {
                // Kapitel is optional and returns null when the column is empty.
                return GetNullableInt16(KapitelFieldID);
            }
            set
            {
                this[KapitelFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Kapitel'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 KapitelValue
        {
            get
            {
                // This is the non-nullable counterpart of Kapitel, hidden from binding.
                return GetInt16(KapitelFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Warennummer'
        /// </summary>
        public String Warennummer
        {
            get
            {
                // Warennummer is a nullable string, not the key; lookups by key go through lfdNr.
                return GetNullableString(WarennummerFieldID);
            }
            set
            {
                this[WarennummerFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Warennummer'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String WarennummerValue
        {
            get
            {
                // This is the non-nullable counterpart of Warennummer, hidden from binding.
                return GetString(WarennummerFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Warenbezeichnung'
        /// </summary>
        public String Warenbezeichnung
        {
            get
            {
                // Returns null when no description is stored.
                return GetNullableString(WarenbezeichnungFieldID);
            }
            set
            {
                this[WarenbezeichnungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Warenbezeichnung'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String WarenbezeichnungValue
        {
            get
            {
                // This is the non-nullable counterpart of Warenbezeichnung, hidden from binding.
                return GetString(WarenbezeichnungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Mengeneinheit'
        /// </summary>
        public String Mengeneinheit
        {
            get
            {
                // Returns null when no unit is stored.
                return GetNullableString(MengeneinheitFieldID);
            }
            set
            {
                this[MengeneinheitFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Mengeneinheit'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String MengeneinheitValue
        {
            get
            {
                // This is the non-nullable counterpart of Mengeneinheit, hidden from binding.
                return GetString(MengeneinheitFieldID);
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
                return typeof(IntrastatWarenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="lfdNr"></param>
        public static IntrastatWarenItem Create(IEntityAdapter adapter, Int32 lfdNr)
        {
            // The item is created unsaved and bound to the adapter; the caller supplies lfdNr,
            // which is not generated here.
            return new IntrastatWarenItem(lfdNr) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="lfdNr"></param>
        public static IntrastatWarenItem Fetch(IEntityAdapter adapter, Int32 lfdNr)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, lfdNr, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="lfdNr"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static IntrastatWarenItem Fetch(IEntityAdapter adapter, Int32 lfdNr, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The clause uses the lowercase lfdNr column identifier.
            parameters.AddClauseParameter(lfdNrFieldID, lfdNr);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static IntrastatWarenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter decides what is returned when no row matches.
            return adapter.Fetch<IntrastatWarenItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="lfdNr"></param>
        public static Boolean Delete(IEntityAdapter adapter, Int32 lfdNr)
        {
            // A key-only item identifies the row to delete.
            IntrastatWarenItem ent = new IntrastatWarenItem(lfdNr);
            // Returns false rather than throwing when the delete does not succeed.
            return (adapter.TryDelete(ent).IsSucceeded);
        }

        #endregion

        #region Implementations of abstract methods

        /// <summary>
        /// No child entities are handled here, even though rows reference a Parent.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

        #endregion
    }
}
