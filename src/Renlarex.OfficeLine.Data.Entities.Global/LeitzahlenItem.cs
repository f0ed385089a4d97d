using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'Leitzahlen'
    /// </summary>
    [Serializable()]
    public class LeitzahlenItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'Land'
        /// </summary>
        public const string LandFieldID = "Land";

        /// <summary>
        /// Constant storing entity field identifier for field 'Verzeichnis'
        /// </summary>
        public const string VerzeichnisFieldID = "Verzeichnis";

        /// <summary>
        /// Constant storing entity field identifier for field 'Leitzahl'
        /// </summary>
        public const string LeitzahlFieldID = "Leitzahl";

        /// <summary>
        /// Constant storing entity field identifier for field 'Bezeichnung'
        /// </summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Tag'
        /// </summary>
        public const string TagFieldID = "Tag";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'LeitzahlenItem'.
        /// </summary>
        public LeitzahlenItem() { }

        /// <summary>
        /// Initializes a new instance of the 'LeitzahlenItem'.
        /// </summary>
        /// <param name="land"></param>
        /// <param name="verzeichnis"></param>
        /// <param name="leitzahl"></param>
        public LeitzahlenItem(String land, Int16 verzeichnis, String leitzahl)
        {
            // The composite key is Land, Verzeichnis and Leitzahl, and all three must be set.
            Land = land;
            Verzeichnis = verzeichnis;
            // Leitzahl completes the key; Bezeichnung and Tag stay unset.
            Leitzahl = leitzahl;
        }

        /// <summary>
        /// Initializes a new instance of the 'LeitzahlenItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public LeitzahlenItem(LeitzahlenItem source)
        {
            // Clone copies the state of the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'Land'
        /// </summary>
        public String Land
        {
            get
            {
                // Land is part of the key and is read through the non-nullable getter.
                return GetString(LandFieldID);
            }
            set
            {
                this[LandFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Verzeichnis'
        /// </summary>
        public Int16 Verzeichnis
        {
            get
            {
                // Verzeichnis is the Int16 part of the key.
                return GetInt16(VerzeichnisFieldID);
            }
            set
            {
                this[VerzeichnisFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Leitzahl'
        /// </summary>
        public String Leitzahl
        {
            get
            {
                // Leitzahl is a string key part, so leading zeros are kept as written.
                return GetString(LeitzahlFieldID);
            }
            set
            {
                this[LeitzahlFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Bezeichnung'
        /// </summary>
        public String Bezeichnung
        {
            get
            {
                // Returns null when no name is stored; BezeichnungValue gives a non-null string.
                return GetNullableString(BezeichnungFieldID);
            }
            set
            {
                this[BezeichnungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Bezeichnung'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String BezeichnungValue
        {
            get
            {
                // This is the non-nullable counterpart of Bezeichnung, hidden from binding.
                return GetString(BezeichnungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Tag'
        /// </summary>
        public String Tag
        {
            get
            {
                // Returns null when Tag is empty.
                return GetNullableString(TagFieldID);
            }
            set
            {
                this[TagFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Tag'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String TagValue
        {
            get
            {
                // This is the non-nullable counterpart of Tag, hidden from binding.
                return GetString(TagFieldID);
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
                return typeof(LeitzahlenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="land"></param>
        /// <param name="verzeichnis"></param>
        /// <param name="leitzahl"></param>
        public static LeitzahlenItem Create(IEntityAdapter adapter, String land, Int16 verzeichnis, String leitzahl)
        {
            // The item is created unsaved and bound to the adapter, with all three key parts set.
            return new LeitzahlenItem(land, verzeichnis, leitzahl) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="land"></param>
        /// <param name="verzeichnis"></param>
        /// <param name="leitzahl"></param>
        public static LeitzahlenItem Fetch(IEntityAdapter adapter, String land, Int16 verzeichnis, String leitzahl)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, land, verzeichnis, leitzahl, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="land"></param>
        /// <param name="verzeichnis"></param>
        /// <param name="leitzahl"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static LeitzahlenItem Fetch(IEntityAdapter adapter, String land, Int16 verzeichnis, String leitzahl, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts become clauses, so only an exact triple matches.
            parameters.AddClauseParameter(LandFieldID, land);
            parameters.AddClauseParameter(VerzeichnisFieldID, verzeichnis);
            parameters.AddClauseParameter(LeitzahlFieldID, leitzahl);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static LeitzahlenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter decides what is returned when no row matches.
            return adapter.Fetch<LeitzahlenItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="land"></param>
        /// <param name="verzeichnis"></param>
        /// <param name="leitzahl"></param>
        public static Boolean Delete(IEntityAdapter adapter, String land, Int16 verzeichnis, String leitzahl)
        {
            // A key-only item with all three parts set identifies the row to delete.
            LeitzahlenItem ent = new LeitzahlenItem(land, verzeichnis, leitzahl);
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
