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
    public class DruckbelegeItem : EntityItem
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
        public DruckbelegeItem() : base()
        {
        }

        /// <inheritdoc/>
        public DruckbelegeItem(short druckbeleg, short typ)
        {
            // Only Druckbeleg and Typ are set; the other fields stay unset until assigned or
            // loaded.
            Druckbeleg = druckbeleg;
            Typ = typ;
        }

        /// <summary>Copy constructor.</summary>
        public DruckbelegeItem(DruckbelegeItem source)
        {
            // Clone copies the field values of source into this new item.
            Clone(source);
        }

        /// <summary>Gets or sets the value of the 'Typ' field.</summary>
        public short Typ
        {
            // Typ and Druckbeleg together form the primary key of this record.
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
            // Returns null for a stored null; BezeichnungValue gives an empty string instead.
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
            // OptionValue reads the same field but returns zero for null, so zero and null look
            // alike there.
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
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <inheritdoc/>
        public override Type EntityType => typeof(DruckbelegeItem);

        #region Create
        /// <summary>
        /// Creates a new and yet empty instance of class DruckbelegeItem with the given primary key.
        /// </summary>
        public static DruckbelegeItem Create(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // Binds the new key-only item to the adapter without writing anything to the database.
            var item = new DruckbelegeItem(druckbeleg, typ);
            item.Adapter = adapter;
            return item;
        }
        #endregion

        #region Fetch
        /// <summary>
        /// Reads a DruckbelegeItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeItem Fetch(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, druckbeleg, typ, false);
        }

        /// <summary>
        /// Reads a DruckbelegeItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeItem Fetch(IEntityAdapter adapter, short druckbeleg, short typ, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key fields go into the filter, so at most one row can match.
            parameters.AddClauseParameter(DruckbelegFieldID, druckbeleg);
            parameters.AddClauseParameter(TypFieldID, typ);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Reads a DruckbelegeItem instance from the database using the given query criteria.
        /// </summary>
        public static DruckbelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The given criteria are passed to the adapter unchanged.
            return adapter.Fetch<DruckbelegeItem>(parameters);
        }
        #endregion

        #region Delete
        /// <summary>
        /// Deletes one DruckbelegeItem row from the database whose primary key<br/>
        /// matches the given parameters.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, short druckbeleg, short typ)
        {
            // A key-only item is built for the delete, so no Timestamp is sent with it.
            var item = new DruckbelegeItem(druckbeleg, typ);
            // Failure comes back as false, not as an exception.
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
}
