/*
 * Declares a cursor over a query result, layered on the typed getters of IGenericRecord. It has a
 * lifecycle of Open, Close and Dispose, navigation through the Move methods with the EOF and BOF
 * flags, and edits through AddNew, Update, Delete and CancelUpdate.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using Renlarex.OfficeLine.Data.Schema;

    /// <summary>
    /// A cursor over a query result: forward-only and read-only, or cached with AddNew, Update and
    /// Delete written back to the single table it reads; see <see cref="GenericRecordset"/>.
    /// </summary>
    public interface IGenericRecordset : IGenericRecord, IDisposable
    {
        /// <summary>
        /// The overloads differ only in which of query type, enhanced timeout and concurrency
        /// handling the caller supplies; the command-based overloads take no query type.
        /// </summary>
        void Open(string query, bool isForwardOnlyReadOnly);
        void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly);
        void Open(string query, bool isForwardOnlyReadOnly, bool useEnhancedTimeout);
        void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly, bool useEnhancedTimeout);
        void Open(string query, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);
        void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);
        void Open(IGenericCommand command, bool isForwardOnlyReadOnly);
        void Open(IGenericCommand command, bool isForwardOnlyReadOnly, bool useEnhancedTimeout);
        void Open(IGenericCommand command, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);
        void Close();

        IGenericRecordset Clone(bool isReadOnly);
        GenericRecordsetState State { get; }
        ColumnInfo[] GetColumnInfo();
        bool EOF { get; }
        bool BOF { get; }
        int RecordCount { get; }
        int FieldCount { get; }
        bool Contains(string name);

        /// <summary>
        /// These redeclare the IGenericRecord indexers with a setter, so through this interface
        /// fields can be assigned as well as read.
        /// </summary>
        object this[int index] { get; set; }
        object this[string name] { get; set; }

        void MoveNext();
        void MoveFirst();
        void MoveLast();
        void MovePrevious();
        void Move(int numberOfRecords, GenericRecordsetPositionType startingPoint);

        void AddNew();
        void Update();
        void Delete();
        void CancelUpdate();
    }
}
