using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'AzvKennzahlen'
    /// </summary>
    [Serializable()]
    public class AzvKennzahlenItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'Kennzahl'
        /// </summary>
        public const string KennzahlFieldID = "Kennzahl";

        /// <summary>
        /// Constant storing entity field identifier for field 'Beschreibung'
        /// </summary>
        public const string BeschreibungFieldID = "Beschreibung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Kurzbeschreibung'
        /// </summary>
        public const string KurzbeschreibungFieldID = "Kurzbeschreibung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'AzvKennzahlenItem'.
        /// </summary>
        public AzvKennzahlenItem() { }

        /// <summary>
        /// Initializes a new instance of the 'AzvKennzahlenItem'.
        /// </summary>
        /// <param name="kennzahl"></param>
        public AzvKennzahlenItem(String kennzahl)
        {
            // Only the key field is set here; every other field stays unset until assigned or
            // loaded, which is what the Delete helper relies on.
            Kennzahl = kennzahl;
        }

        /// <summary>
        /// Initializes a new instance of the 'AzvKennzahlenItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public AzvKennzahlenItem(AzvKennzahlenItem source)
        {
            // Clone copies the state of the source into this instance, and the adapter is not set
            // by this constructor.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'Kennzahl'
        /// </summary>
        public String Kennzahl
        {
            get
            {
                // Kennzahl is the primary key, so it is read with the non-nullable getter, unlike
                // the optional text fields below.
                return GetString(KennzahlFieldID);
            }
            set
            {
                this[KennzahlFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Beschreibung'
        /// </summary>
        public String Beschreibung
        {
            get
            {
                // Returns null when the column holds no value; use BeschreibungValue where a
                // non-null string is required.
                return GetNullableString(BeschreibungFieldID);
            }
            set
            {
                this[BeschreibungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Beschreibung'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String BeschreibungValue
        {
            get
            {
                // This is the non-nullable counterpart of Beschreibung, hidden from data binding
                // and property grids so that bound views show only the nullable form.
                return GetString(BeschreibungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Kurzbeschreibung'
        /// </summary>
        public String Kurzbeschreibung
        {
            get
            {
                return GetNullableString(KurzbeschreibungFieldID);
            }
            set
            {
                this[KurzbeschreibungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Kurzbeschreibung'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String KurzbeschreibungValue
        {
            get
            {
                return GetString(KurzbeschreibungFieldID);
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
                // The row-version bytes are carried so the adapter can detect concurrent changes;
                // leave them as loaded rather than setting them by hand.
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
                return typeof(AzvKennzahlenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="kennzahl"></param>
        public static AzvKennzahlenItem Create(IEntityAdapter adapter, String kennzahl)
        {
            // The item is created in memory bound to the adapter; nothing is written until it is
            // saved through that adapter.
            return new AzvKennzahlenItem(kennzahl) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="kennzahl"></param>
        public static AzvKennzahlenItem Fetch(IEntityAdapter adapter, String kennzahl)
        {
            // Fetching by key defaults to a committed read, so uncommittedSnapshot is false.
            return Fetch(adapter, kennzahl, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="kennzahl"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static AzvKennzahlenItem Fetch(IEntityAdapter adapter, String kennzahl, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // Set this before the clause is added so the whole query runs under the chosen
            // snapshot mode.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The clause is keyed by the field identifier constant, so renaming the constant's
            // value changes the column queried.
            parameters.AddClauseParameter(KennzahlFieldID, kennzahl);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static AzvKennzahlenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter returns the single matching item; what it returns when no row matches is
            // decided by the adapter.
            return adapter.Fetch<AzvKennzahlenItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="kennzahl"></param>
        public static Boolean Delete(IEntityAdapter adapter, String kennzahl)
        {
            // This is a throwaway item that carries only the key, so no fetch is needed before the
            // delete.
            AzvKennzahlenItem ent = new AzvKennzahlenItem(kennzahl);
            // The call returns false instead of throwing when TryDelete does not succeed, for
            // example when the row is missing or locked.
            return (adapter.TryDelete(ent).IsSucceeded);
        }

        #endregion

        #region Implementations of abstract methods

        /// <summary>
        /// This entity has no child entities, so there is no constrained data to propagate.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

        #endregion
    }
}
