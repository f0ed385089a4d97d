/*
 * Maps the PpsBrowserFields table to a typed item and set, keyed by two Int16 columns named ID and
 * INDEX. Unlike the other entities here, it has no Mandant column. Caption, FieldName,
 * ColumnWidth, Alignment and Datatype are optional, each with a nullable property and a hidden
 * Value property that reads the same column through the non-nullable getter. Item Create, Fetch
 * and Delete turn the two keys into an item or a QueryParameterList for the adapter. The set can
 * fetch with no clause, by one ID, or with any parameter list.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBrowserFields' table.
    /// </summary>
    [Serializable]
    public class PpsBrowserFieldsItem : EntityItem
    {
        /// <summary>
        /// Column keys for storage, clauses and predicates; the two key columns are spelled ID and
        /// INDEX exactly as used here.
        /// </summary>
        public const String IDFieldID = "ID";
        public const String INDEXFieldID = "INDEX";
        public const String CaptionFieldID = "Caption";
        public const String FieldNameFieldID = "FieldName";
        public const String ColumnWidthFieldID = "ColumnWidth";
        public const String AlignmentFieldID = "Alignment";
        public const String DatatypeFieldID = "Datatype";
        public const String TimestampFieldID = "Timestamp";

        public PpsBrowserFieldsItem()
        {
        }

        /// <summary>
        /// Parameter names iD and iNDEX mirror the ID and INDEX properties; only these two key
        /// columns are set.
        /// </summary>
        public PpsBrowserFieldsItem(Int16 iD, Int16 iNDEX)
        {
            this.ID = iD;
            this.INDEX = iNDEX;
        }

        public PpsBrowserFieldsItem(PpsBrowserFieldsItem source)
        {
            base.Clone(source);
        }

        public Int16 ID
        {
            get { return this.GetInt16(PpsBrowserFieldsItem.IDFieldID); }
            set { this[PpsBrowserFieldsItem.IDFieldID] = value; }
        }

        public Int16 INDEX
        {
            get { return this.GetInt16(PpsBrowserFieldsItem.INDEXFieldID); }
            set { this[PpsBrowserFieldsItem.INDEXFieldID] = value; }
        }

        /// <summary>
        /// First of five optional columns: each nullable property reads through a GetNullable
        /// getter and can be assigned null.
        /// </summary>
        public String Caption
        {
            get { return this.GetNullableString(PpsBrowserFieldsItem.CaptionFieldID); }
            set { this[PpsBrowserFieldsItem.CaptionFieldID] = value; }
        }

        /// <summary>
        /// Read-only plain-string view of Caption, hidden from binding; null handling is left to
        /// the base GetString.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String CaptionValue
        {
            get { return this.GetString(PpsBrowserFieldsItem.CaptionFieldID); }
        }

        public String FieldName
        {
            get { return this.GetNullableString(PpsBrowserFieldsItem.FieldNameFieldID); }
            set { this[PpsBrowserFieldsItem.FieldNameFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String FieldNameValue
        {
            get { return this.GetString(PpsBrowserFieldsItem.FieldNameFieldID); }
        }

        /// <summary>
        /// Nullable Int32 column; ColumnWidthValue below reads it as a plain Int32.
        /// </summary>
        public Int32? ColumnWidth
        {
            get { return this.GetNullableInt32(PpsBrowserFieldsItem.ColumnWidthFieldID); }
            set { this[PpsBrowserFieldsItem.ColumnWidthFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Int32 ColumnWidthValue
        {
            get { return this.GetInt32(PpsBrowserFieldsItem.ColumnWidthFieldID); }
        }

        public Int32? Alignment
        {
            get { return this.GetNullableInt32(PpsBrowserFieldsItem.AlignmentFieldID); }
            set { this[PpsBrowserFieldsItem.AlignmentFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Int32 AlignmentValue
        {
            get { return this.GetInt32(PpsBrowserFieldsItem.AlignmentFieldID); }
        }

        /// <summary>
        /// Int16, unlike the Int32 ColumnWidth and Alignment columns.
        /// </summary>
        public Int16? Datatype
        {
            get { return this.GetNullableInt16(PpsBrowserFieldsItem.DatatypeFieldID); }
            set { this[PpsBrowserFieldsItem.DatatypeFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Int16 DatatypeValue
        {
            get { return this.GetInt16(PpsBrowserFieldsItem.DatatypeFieldID); }
        }

        /// <summary>
        /// Hidden from binding and property browsers, so grids do not list the byte array.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
        {
            get { return this.GetBytes(PpsBrowserFieldsItem.TimestampFieldID); }
            set { this[PpsBrowserFieldsItem.TimestampFieldID] = value; }
        }

        public override Type EntityType => typeof(PpsBrowserFieldsItem);

        /// <summary>
        /// Creates an unsaved item with its adapter attached, without touching the database.
        /// </summary>
        public static PpsBrowserFieldsItem Create(IEntityAdapter adapter, Int16 iD, Int16 iNDEX)
        {
            return new PpsBrowserFieldsItem(iD, iNDEX) { Adapter = adapter };
        }

        public static PpsBrowserFieldsItem Fetch(IEntityAdapter adapter, Int16 iD, Int16 iNDEX)
        {
            return PpsBrowserFieldsItem
                .Fetch(adapter, iD, iNDEX, false);
        }

        /// <summary>
        /// Filters on ID and INDEX only, since this table has no Mandant column.
        /// </summary>
        public static PpsBrowserFieldsItem Fetch(IEntityAdapter adapter, Int16 iD, Int16 iNDEX, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBrowserFieldsItem.IDFieldID, iD);
            parameters.AddClauseParameter(PpsBrowserFieldsItem.INDEXFieldID, iNDEX);
            return PpsBrowserFieldsItem.Fetch(adapter, parameters);
        }

        public static PpsBrowserFieldsItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBrowserFieldsItem>(parameters);
        }

        /// <summary>
        /// Deletes through a key-only item with no adapter, returning TryDelete's IsSucceeded flag.
        /// </summary>
        public static Boolean Delete(IEntityAdapter adapter, Int16 iD, Int16 iNDEX)
        {
            PpsBrowserFieldsItem item = new PpsBrowserFieldsItem(iD, iNDEX);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Empty: no key values are pushed to child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }

    /// <summary>
    /// Strongly-typed entity for the 'PpsBrowserFields' table.
    /// </summary>
    [Serializable]
    public class PpsBrowserFieldsSet : EntitySet<PpsBrowserFieldsItem>
    {
        public PpsBrowserFieldsSet()
        {
        }

        public override Type EntityType => typeof(PpsBrowserFieldsItem);

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static PpsBrowserFieldsSet Fetch(IEntityAdapter adapter)
        {
            return PpsBrowserFieldsSet.Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameter is added, so, unlike the Mandant-filtered sets, nothing narrows the
        /// query; only the snapshot flag is set.
        /// </summary>
        public static PpsBrowserFieldsSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            return PpsBrowserFieldsSet.Fetch(adapter, parameters);
        }

        public static PpsBrowserFieldsSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBrowserFieldsSet>(parameters);
        }

        /// <summary>
        /// Matches ID and INDEX among the loaded rows; no database query is made.
        /// </summary>
        public PpsBrowserFieldsItem FindItem(Int16 iD, Int16 iNDEX)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBrowserFieldsItem.IDFieldID, iD);
            predicate.AddEquals(PpsBrowserFieldsItem.INDEXFieldID, iNDEX);
            return base.FindFirst(predicate);
        }

        /// <summary>
        /// Filters on ID alone, so every INDEX row for that ID comes back; with ID 4 the set holds
        /// rows (4, 0), (4, 1) and so on, as far as they exist.
        /// </summary>
        public static PpsBrowserFieldsSet Fetch(IEntityAdapter adapter, Int16 iD, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBrowserFieldsItem.IDFieldID, iD);
            return PpsBrowserFieldsSet.Fetch(adapter, parameters);
        }
    }
}
