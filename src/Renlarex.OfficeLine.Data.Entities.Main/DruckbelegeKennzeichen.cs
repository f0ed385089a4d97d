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
    public class DruckbelegeKennzeichenItem : EntityItem
    {
        /// <summary>Field ID of BelID.</summary>
        public const string BelIDFieldID = "BelID";

        /// <summary>Field ID of Druckbeleg.</summary>
        public const string DruckbelegFieldID = "Druckbeleg";

        /// <summary>Field ID of Mandant.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>Field ID of Typ.</summary>
        public const string TypFieldID = "Typ";

        /// <summary>Field ID of Druckindex.</summary>
        public const string DruckindexFieldID = "Druckindex";

        /// <summary>Field ID of BerichtName.</summary>
        public const string BerichtNameFieldID = "BerichtName";

        /// <summary>Field ID of Warten.</summary>
        public const string WartenFieldID = "Warten";

        /// <summary>Field ID of Exemplare.</summary>
        public const string ExemplareFieldID = "Exemplare";

        /// <summary>Field ID of Druckkennzeichen.</summary>
        public const string DruckkennzeichenFieldID = "Druckkennzeichen";

        /// <summary>Field ID of Datum.</summary>
        public const string DatumFieldID = "Datum";

        /// <summary>Field ID of Mitarbeiter.</summary>
        public const string MitarbeiterFieldID = "Mitarbeiter";

        /// <summary>Field ID of DruckbelegTAN.</summary>
        public const string DruckbelegTANFieldID = "DruckbelegTAN";

        /// <summary>Field ID of Timestamp.</summary>
        public const string TimestampFieldID = "Timestamp";

        /// <inheritdoc/>
        public DruckbelegeKennzeichenItem() : base()
        {
        }

        /// <inheritdoc/>
        public DruckbelegeKennzeichenItem(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // All six fields set here form the primary key; every one must match for a fetch, find
            // or delete to hit a row.
            BelID = belID;
            Druckbeleg = druckbeleg;
            Mandant = mandant;
            Typ = typ;
            Druckindex = druckindex;
            BerichtName = berichtName;
        }

        /// <summary>Copy constructor.</summary>
        public DruckbelegeKennzeichenItem(DruckbelegeKennzeichenItem source)
        {
            // Clone copies the field values of source into this new item.
            Clone(source);
        }

        /// <summary>Gets or sets the value of the 'BelID' field.</summary>
        public int BelID
        {
            // BelID is the only int in the key; the other numeric key parts are short.
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Druckbeleg' field.</summary>
        public short Druckbeleg
        {
            get { return GetInt16(DruckbelegFieldID); }
            set { this[DruckbelegFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Mandant' field.</summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Typ' field.</summary>
        public short Typ
        {
            get { return GetInt16(TypFieldID); }
            set { this[TypFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Druckindex' field.</summary>
        public short Druckindex
        {
            get { return GetInt16(DruckindexFieldID); }
            set { this[DruckindexFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'BerichtName' field.</summary>
        public string BerichtName
        {
            // Unlike the other strings, BerichtName is read with GetString, so a null field reads
            // as an empty string; it is also a key part.
            get { return GetString(BerichtNameFieldID); }
            set { this[BerichtNameFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Warten' field.</summary>
        public bool Warten
        {
            // Any nonzero stored value reads as true, and true is written as -1, so a stored 1
            // still reads true but is saved back as -1.
            get { return Convert.ToBoolean(GetInt16(WartenFieldID)); }
            // The flag is kept as a short column, not a bit: true becomes -1 and false becomes 0.
            set { this[WartenFieldID] = (short)(value ? -1 : 0); }
        }

        /// <summary>Gets or sets the value of the 'Exemplare' field.</summary>
        public short? Exemplare
        {
            // Exemplare may be null; ExemplareValue turns null into zero, so zero and null look
            // alike there.
            get { return GetNullableInt16(ExemplareFieldID); }
            set { this[ExemplareFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Exemplare' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetInt16'<br/>
        /// returns zero instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short ExemplareValue { get { return GetInt16(ExemplareFieldID); } }

        /// <summary>Gets or sets the value of the 'Druckkennzeichen' field.</summary>
        public short? Druckkennzeichen
        {
            // Druckkennzeichen may be null; DruckkennzeichenValue reads null as zero.
            get { return GetNullableInt16(DruckkennzeichenFieldID); }
            set { this[DruckkennzeichenFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Druckkennzeichen' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetInt16'<br/>
        /// returns zero instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short DruckkennzeichenValue { get { return GetInt16(DruckkennzeichenFieldID); } }

        /// <summary>Gets or sets the value of the 'Datum' field.</summary>
        public DateTime? Datum
        {
            // Datum keeps null; DatumValue gives a non-nullable DateTime read through GetDateTime.
            get { return GetNullableDateTime(DatumFieldID); }
            set { this[DatumFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Datum' field as 'non-nullable'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public DateTime DatumValue { get { return GetDateTime(DatumFieldID); } }

        /// <summary>Gets or sets the value of the 'Mitarbeiter' field.</summary>
        public string Mitarbeiter
        {
            get { return GetNullableString(MitarbeiterFieldID); }
            set { this[MitarbeiterFieldID] = value; }
        }

        /// <summary>Gets the value of the 'Mitarbeiter' field as 'non-nullable',<br/>
        /// that is, if the value of the field contains '&lt;null&gt;', method 'GetString'<br/>
        /// returns an empty string instead of '&lt;null&gt;'.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string MitarbeiterValue { get { return GetString(MitarbeiterFieldID); } }

        /// <summary>Gets or sets the value of the 'DruckbelegTAN' field.</summary>
        public int DruckbelegTAN
        {
            // DruckbelegTAN is read as a plain int, so a field with no value is not shown as null
            // here.
            get { return GetInt32(DruckbelegTANFieldID); }
            set { this[DruckbelegTANFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the 'Timestamp' field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <inheritdoc/>
        public override Type EntityType => typeof(DruckbelegeKennzeichenItem);

        #region Create
        /// <summary>
        /// Creates a new and yet empty instance of class DruckbelegeKennzeichenItem with the given primary key.
        /// </summary>
        public static DruckbelegeKennzeichenItem Create(IEntityAdapter adapter, int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // Binds the new key-only item to the adapter; nothing is written to the database.
            var item = new DruckbelegeKennzeichenItem(belID, druckbeleg, mandant, typ, druckindex, berichtName);
            item.Adapter = adapter;
            return item;
        }
        #endregion

        #region Fetch
        /// <summary>
        /// Reads a DruckbelegeKennzeichenItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeKennzeichenItem Fetch(IEntityAdapter adapter, int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, belID, druckbeleg, mandant, typ, druckindex, berichtName, false);
        }

        /// <summary>
        /// Reads a DruckbelegeKennzeichenItem instance whose primary key matches the<br/>
        /// given parameters from the database.
        /// </summary>
        public static DruckbelegeKennzeichenItem Fetch(IEntityAdapter adapter, int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The snapshot flag rides on the same parameter list as the six key clauses.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All six key parts are added as clauses; leaving out any one could let several rows
            // match the filter.
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(DruckbelegFieldID, druckbeleg);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(TypFieldID, typ);
            parameters.AddClauseParameter(DruckindexFieldID, druckindex);
            // BerichtName is a string key part and is matched as given, so a null here only
            // matches what the adapter takes for a null clause.
            parameters.AddClauseParameter(BerichtNameFieldID, berichtName);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Reads a DruckbelegeKennzeichenItem instance from the database using the given query criteria.
        /// </summary>
        public static DruckbelegeKennzeichenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The given criteria are passed to the adapter unchanged.
            return adapter.Fetch<DruckbelegeKennzeichenItem>(parameters);
        }
        #endregion

        #region Delete
        /// <summary>
        /// Deletes one DruckbelegeKennzeichenItem row from the database whose primary key<br/>
        /// matches the given parameters.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // A key-only item is built for the delete, so no Timestamp is sent with it.
            var item = new DruckbelegeKennzeichenItem(belID, druckbeleg, mandant, typ, druckindex, berichtName);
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

    /// <summary>
    /// Entity Set class representing zero, one or more DB table rows.
    /// </summary>
    [Serializable]
    public class DruckbelegeKennzeichenSet : EntitySet<DruckbelegeKennzeichenItem>
    {
        /// <inheritdoc/>
        public DruckbelegeKennzeichenSet() : base()
        {
        }

        /// <inheritdoc/>
        public override Type EntityType => typeof(DruckbelegeKennzeichenItem);

        #region Fetch
        /// <summary>
        /// Reads a DruckbelegeKennzeichenSet collection from the database.
        /// </summary>
        public static DruckbelegeKennzeichenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Reads a DruckbelegeKennzeichenSet collection from the database.
        /// </summary>
        public static DruckbelegeKennzeichenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The set is always filtered by Mandant in this overload; use the QueryParameterList
            // overload for other filters.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Reads a DruckbelegeKennzeichenSet collection from the database using the given query criteria.
        /// </summary>
        public static DruckbelegeKennzeichenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The parameters are handed to the adapter unchanged.
            return adapter.Fetch<DruckbelegeKennzeichenSet>(parameters);
        }
        #endregion

        /// <summary>
        /// Retrieves an entity item, identified by the specified parameters<br/>
        /// from the current entity set.
        /// </summary>
        public DruckbelegeKennzeichenItem FindItem(int belID, short druckbeleg, short mandant, short typ, short druckindex, string berichtName)
        {
            // Searches only items already loaded in this set; the database is not queried, and
            // null means no match.
            var predicate = new PredicatePropertyCollection();
            // The property names are literals and must stay equal to the matching field ID
            // constants.
            predicate.AddEquals("BelID", belID);
            predicate.AddEquals("Druckbeleg", druckbeleg);
            predicate.AddEquals("Mandant", mandant);
            predicate.AddEquals("Typ", typ);
            predicate.AddEquals("Druckindex", druckindex);
            predicate.AddEquals("BerichtName", berichtName);
            return FindFirst(predicate);
        }
    }
}
