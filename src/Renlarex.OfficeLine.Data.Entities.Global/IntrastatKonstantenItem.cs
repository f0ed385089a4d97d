using System;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'IntrastatKonstanten'
    /// </summary>
    [Serializable()]
    public class IntrastatKonstantenItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'Country'
        /// </summary>
        public const string CountryFieldID = "Country";

        /// <summary>
        /// Constant storing entity field identifier for field 'Typ'
        /// </summary>
        public const string TypFieldID = "Typ";

        /// <summary>
        /// Constant storing entity field identifier for field 'Name'
        /// </summary>
        public const string NameFieldID = "Name";

        /// <summary>
        /// Constant storing entity field identifier for field 'Bezeichnung'
        /// </summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>
        /// Constant storing entity field identifier for field 'Langtext'
        /// </summary>
        public const string LangtextFieldID = "Langtext";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'IntrastatKonstantenItem'.
        /// </summary>
        public IntrastatKonstantenItem() { }

        /// <summary>
        /// Initializes a new instance of the 'IntrastatKonstantenItem'.
        /// </summary>
        /// <param name="country"></param>
        /// <param name="typ"></param>
        /// <param name="name"></param>
        public IntrastatKonstantenItem(Int16 country, Int16 typ, String name)
        {
            // The composite key is Country, Typ and Name, and all three must be set to identify a
            // row.
            Country = country;
            Typ = typ;
            // Name completes the key; Bezeichnung and Langtext stay unset.
            Name = name;
        }

        /// <summary>
        /// Initializes a new instance of the 'IntrastatKonstantenItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public IntrastatKonstantenItem(IntrastatKonstantenItem source)
        {
            // Clone copies the state of the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'Country'
        /// </summary>
        public Int16 Country
        {
            get
            {
                // Country is part of the key and is non-nullable Int16, so it ranges from -32768
                // to 32767.
                return GetInt16(CountryFieldID);
            }
            set
            {
                this[CountryFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Typ'
        /// </summary>
        public Int16 Typ
        {
            get
            {
                // Typ is part of the key and is non-nullable Int16.
                return GetInt16(TypFieldID);
            }
            set
            {
                this[TypFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Name'
        /// </summary>
        public String Name
        {
            get
            {
                // Name is the string part of the key and is read through the non-nullable getter.
                return GetString(NameFieldID);
            }
            set
            {
                this[NameFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Bezeichnung'
        /// </summary>
        public String Bezeichnung
        {
            get
            {
                // Returns null when the column is empty; BezeichnungValue gives a non-null string.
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
        /// Gets or sets field value 'Langtext'
        /// </summary>
        public String Langtext
        {
            get
            {
                // Returns null when no long text is stored; use LangtextValue for a non-null
                // string.
                return GetNullableString(LangtextFieldID);
            }
            set
            {
                this[LangtextFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Langtext'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String LangtextValue
        {
            get
            {
                // This is the non-nullable counterpart of Langtext, hidden from binding.
                return GetString(LangtextFieldID);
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
                return typeof(IntrastatKonstantenItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="country"></param>
        /// <param name="typ"></param>
        /// <param name="name"></param>
        public static IntrastatKonstantenItem Create(IEntityAdapter adapter, Int16 country, Int16 typ, String name)
        {
            // The item is created unsaved and bound to the adapter, with all three key parts set.
            return new IntrastatKonstantenItem(country, typ, name) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="country"></param>
        /// <param name="typ"></param>
        /// <param name="name"></param>
        public static IntrastatKonstantenItem Fetch(IEntityAdapter adapter, Int16 country, Int16 typ, String name)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, country, typ, name, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="country"></param>
        /// <param name="typ"></param>
        /// <param name="name"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static IntrastatKonstantenItem Fetch(IEntityAdapter adapter, Int16 country, Int16 typ, String name, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts become clauses, so only an exact triple matches.
            parameters.AddClauseParameter(CountryFieldID, country);
            parameters.AddClauseParameter(TypFieldID, typ);
            parameters.AddClauseParameter(NameFieldID, name);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static IntrastatKonstantenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter decides what is returned when no row matches.
            return adapter.Fetch<IntrastatKonstantenItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="country"></param>
        /// <param name="typ"></param>
        /// <param name="name"></param>
        public static Boolean Delete(IEntityAdapter adapter, Int16 country, Int16 typ, String name)
        {
            // A key-only item with all three parts set identifies the row to delete.
            IntrastatKonstantenItem ent = new IntrastatKonstantenItem(country, typ, name);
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
