using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Entity Item class representing one row of a DB table.
    /// </summary>
    [Serializable]
    public class DruckbelegeDItem : EntityItem
    {
        /// <summary>Field ID of Typ.</summary>
        public const string TypFieldID = "Typ";

        /// <summary>Field ID of Druckbeleg.</summary>
        public const string DruckbelegFieldID = "Druckbeleg";

        /// <summary>Field ID of Bezeichnung.</summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>Field ID of Report.</summary>
        public const string ReportFieldID = "Report";

        /// <summary>Field ID of PartnerId.</summary>
        public const string PartnerIdFieldID = "PartnerId";

        /// <summary>Field ID of LoesungId.</summary>
        public const string LoesungIdFieldID = "LoesungId";

        /// <summary>Field ID of Option.</summary>
        public const string OptionFieldID = "Option";

        /// <summary>Field ID of Timestamp.</summary>
        public const string TimestampFieldID = "Timestamp";

        /// <inheritdoc/>
        public DruckbelegeDItem() : base()
        {
        }

        /// <inheritdoc/>
        public DruckbelegeDItem(short druckbeleg, short typ)
        {
            // The key constructor sets only the two key fields; every other field stays unset
            // until assigned or loaded, so an item built here carries no Timestamp.
            Druckbeleg = druckbeleg;
            Typ = typ;
        }

        /// <summary>Copy constructor.</summary>
        public DruckbelegeDItem(DruckbelegeDItem source)
        {
            // Clone copies the field values of source into this new item; the copy is not tied to
            // source afterwards through this constructor.
            Clone(source);
        }

        /// <summary>Gets or sets the value of the 'Typ' field.</summary>
        public short Typ
        {
            // Typ and Druckbeleg together form the primary key, so changing either on a loaded
            // item points it at a different row.
            get { return GetInt16(TypFieldID); }
            set { this[TypFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Druckbeleg' field.</summary>
        public short Druckbeleg
        {
            get { return GetInt16(DruckbelegFieldID); }
            set { this[DruckbelegFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Bezeichnung' field.</summary>
        public string Bezeichnung
        {
            // The nullable getter keeps a stored null visible; use BezeichnungValue where an empty
            // string is wanted instead.
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Bezeichnung' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetString'<br/>
        /// returns an empty string instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BezeichnungValue { get { return GetString(BezeichnungFieldID); } }

        /// <summary>Gets or sets the value of the 'Report' field.</summary>
        public string Report
        {
            get { return GetNullableString(ReportFieldID); }
            set { this[ReportFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Report' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetString'<br/>
        /// returns an empty string instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string ReportValue { get { return GetString(ReportFieldID); } }

        /// <summary>Gets or sets the value of the 'PartnerId' field.</summary>
        public string PartnerId
        {
            get { return GetNullableString(PartnerIdFieldID); }
            set { this[PartnerIdFieldID] = value; }
        }

        /// <summary>Gets the value of the 'PartnerId' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetString'<br/>
        /// returns an empty string instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string PartnerIdValue { get { return GetString(PartnerIdFieldID); } }

        /// <summary>Gets or sets the value of the 'LoesungId' field.</summary>
        public string LoesungId
        {
            get { return GetNullableString(LoesungIdFieldID); }
            set { this[LoesungIdFieldID] = value; }
        }

        /// <summary>Gets the value of the 'LoesungId' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetString'<br/>
        /// returns an empty string instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string LoesungIdValue { get { return GetString(LoesungIdFieldID); } }

        /// <summary>Gets or sets the value of the 'Option' field.</summary>
        public short? Option
        {
            // Option is the only nullable number here; OptionValue reads the same field but turns
            // null into zero, so zero and null look alike there.
            get { return GetNullableInt16(OptionFieldID); }
            set { this[OptionFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Option' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetInt16'<br/>
        /// returns zero instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short OptionValue { get { return GetInt16(OptionFieldID); } }

        /// <summary>Gets or sets the value of the 'Timestamp' field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Timestamp is hidden from data binding and the property grid, and is left unset by
            // the key constructor.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <inheritdoc/>
        public override Type EntityType => typeof(DruckbelegeDItem);

        #region Create
        /// <summary>
        /// Creates a new and yet empty instance of class DruckbelegeDItem with the given primary key.
        /// </summary>
        public static DruckbelegeDItem Create(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // The item is built from the key alone and bound to the adapter, but nothing is
            // written to the database here.
            var item = new DruckbelegeDItem(druckbeleg, typ);
            item.Adapter = adapter;
            return item;
        }
        #endregion

        #region Fetch
        /// <summary>
        /// Reads a DruckbelegeDItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeDItem Fetch(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // Defaults uncommittedSnapshot to false, so this overload never reads uncommitted
            // data.
            return Fetch(adapter, druckbeleg, typ, false);
        }

        /// <summary>
        /// Reads a DruckbelegeDItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeDItem Fetch(IEntityAdapter adapter, short druckbeleg, short typ, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The snapshot flag is set on the parameter list before the key clauses are added, and
            // it travels with them into the adapter call.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key fields are added as clauses, so at most the one row with this Druckbeleg
            // and Typ pair can match.
            parameters.AddClauseParameter(DruckbelegFieldID, druckbeleg);
            parameters.AddClauseParameter(TypFieldID, typ);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Reads a DruckbelegeDItem instance from the database using the given query criteria.
        /// </summary>
        public static DruckbelegeDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Any filter is passed through unchanged; with criteria that match several rows, which
            // row comes back depends on the adapter.
            return adapter.Fetch<DruckbelegeDItem>(parameters);
        }
        #endregion

        #region Delete
        /// <summary>
        /// Deletes one DruckbelegeDItem row from the database whose primary key<br/>
        /// matches the given parameters.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // A fresh item holding only the key is enough for the delete, so no Timestamp is sent
            // with it.
            var item = new DruckbelegeDItem(druckbeleg, typ);
            // Failure is reported as false rather than thrown, so callers must check the result to
            // know whether a row was removed.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        #region UpdateConstrainedData
        /// <inheritdoc/>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }

    /// <summary>
    /// Entity Set class representing zero, one or more DB table rows.
    /// </summary>
    [Serializable]
    public class DruckbelegeDSet : EntitySet<DruckbelegeDItem>
    {
        /// <inheritdoc/>
        public DruckbelegeDSet() : base()
        {
        }

        /// <inheritdoc/>
        public override Type EntityType => typeof(DruckbelegeDItem);

        #region Fetch
        /// <summary>
        /// Reads a DruckbelegeDSet collection from the database.
        /// </summary>
        public static DruckbelegeDSet Fetch(IEntityAdapter adapter)
        {
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Reads a DruckbelegeDSet collection from the database.
        /// </summary>
        public static DruckbelegeDSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // No clause is added, so this reads every row of the table.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Reads a DruckbelegeDSet collection from the database using the given query criteria.
        /// </summary>
        public static DruckbelegeDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The parameters are handed to the adapter unchanged.
            return adapter.Fetch<DruckbelegeDSet>(parameters);
        }
        #endregion

        /// <summary>
        /// Retrieves an entity item, identified by the specified parameters<br/>
        /// from the current entity set.
        /// </summary>
        public DruckbelegeDItem FindItem(short druckbeleg, short typ)
        {
            // Matches only items already loaded in this set; the database is not queried, and null
            // means no loaded item has this key.
            var predicate = new PredicatePropertyCollection();
            // The property names here are literals; they must stay equal to DruckbelegFieldID and
            // TypFieldID.
            predicate.AddEquals("Druckbeleg", druckbeleg);
            predicate.AddEquals("Typ", typ);
            return FindFirst(predicate);
        }
    }
}
