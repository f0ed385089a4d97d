/*
 * Provides an IGenericDevice and connection that keep every command instead of sending it, for
 * tests of the entity layer. FakeDevice holds SQL settings and an SqlQueryProvider, so the SQL
 * text comes from that provider, and it exposes its FakeConnection. That connection's
 * CreateCommand records each RecordingCommand in order. Running a command stores its text:
 * ExecuteNonQuery returns the connection's RowsAffected, and ExecuteReader dequeues the next
 * queued DataTable wrapped in a TableReader. Tests fill Results before the call that reads and
 * inspect Commands afterwards.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data.Tests
{
    // Stands in for the SQL Server behind a device: commands are recorded, not sent.
    internal sealed class FakeDevice : IGenericDevice
    {
        public FakeDevice()
        {
            // MsSql110 picks the SQL Server dialect for the query provider built next, so the
            // settings must be set first.
            SourceConfiguration = new DataSourceSettings { Name = "Test", ServerName = "127.0.0.1", DatabaseName = "OLTest", ServerVersion = DataServerVersion.MsSql110 };
            QueryProvider = new SqlQueryProvider(SourceConfiguration);
            // The connection is created with this device; the Connection property casts it back
            // for tests.
            GenericConnection = new FakeConnection(this);
        }

        /// <summary>
        /// Casts GenericConnection back so tests can reach Commands, Results and RowsAffected.
        /// </summary>
        public FakeConnection Connection => (FakeConnection)GenericConnection;
        public IGenericConnection GenericConnection { get; }
        public DataSourceSettings SourceConfiguration { get; }
        public IQueryProvider QueryProvider { get; }
        public DataConnectionSettings ConnectionSettings { get; } = new DataConnectionSettings();
        public QueryFilterCollection QueryFilters { get; } = new QueryFilterCollection();
        /// <summary>
        /// A new formatter is created on each access.
        /// </summary>
        public DataParameterFormatProvider QueryParameterFormatter => new SqlQueryParameterFormatProvider();
        public string TraceInfo => "FakeDevice";
        /// <summary>
        /// Reports connected, so the Open members, which throw here, are not expected to be
        /// reached.
        /// </summary>
        public bool IsConnected => true;

        /// <summary>
        /// Opening throws NotSupportedException: the device is already connected and has no login.
        /// </summary>
        public bool Open(NamePasswordCredential c) => throw new NotSupportedException();
        public bool TryOpen(NamePasswordCredential c) => throw new NotSupportedException();
        public void Open(IGenericDeviceConnector c) => throw new NotSupportedException();
        public bool TryOpen(IGenericDeviceConnector c) => throw new NotSupportedException();
        public IGenericConnection OpenAdditionalConnection(bool x, NamePasswordCredential c) => throw new NotSupportedException();
        public bool TryOpenAdditionalConnection(bool x, NamePasswordCredential c, out IGenericConnection cn) => throw new NotSupportedException();
        public void Close() { }
        public void Dispose() { }
        public bool PrimaryConnectionIsCom { get; set; }
        public bool Use2ndConnection { get; set; }
        /// <summary>
        /// These members return null, so code that needs ADO connections, the command cache or the
        /// providers cannot run on this device.
        /// </summary>
        public AdoComConnection ConnectionAdoCom => null;
        public AdoNetConnection ConnectionAdoNet => null;
        public DeviceCommandCache GenericCommandCache => null;
        public string FriendlyName => "Test";
        public string GUID => string.Empty;
        public void ResetGUID() { }
        public IDataMethodsProvider DataMethodsProvider => null;
        public IConnectionStringProvider ConnectionStringProvider => null;
        public ISchemaInfoProvider SchemaInfoProvider => null;
        public IDatabaseUserPossibilitiesProvider DatabaseUserPossibilities => null;
        public IDataLookup Lookup => null;
        /// <summary>
        /// No transaction is open, and FakeConnection's transaction handlers do nothing.
        /// </summary>
        public TransactionState CurrentTransactionState => TransactionState.None;
        public int CurrentTransactionLevel => 0;
        public void SwitchTransactionsOff() { }
        public void ChangeUserContext(NamePasswordCredential c) { }
        public void Validate() { }
        public ApplicationStateInfoItem OpenFailureReason { get; set; }
        public string UserName { get; set; }
    }

    internal sealed class FakeConnection : GenericConnection
    {
        /// <summary>
        /// Every command created, in creation order; index 0 is the first command the test caused.
        /// </summary>
        public readonly List<RecordingCommand> Commands = new List<RecordingCommand>();
        /// <summary>
        /// Tables returned by successive ExecuteReader calls; once the queue is empty, readers get
        /// a table with no columns or rows.
        /// </summary>
        public readonly Queue<DataTable> Results = new Queue<DataTable>();
        /// <summary>
        /// Starts at 1 so updates and deletes appear to hit one row; setting it to 0 makes the
        /// entity layer see a concurrency failure.
        /// </summary>
        public int RowsAffected = 1;

        public FakeConnection(IGenericDevice device) : base(device) { }

        public override void Open(NamePasswordCredential c) { }
        public override void Close() { }
        public override bool IsConnected => true;
        public override GenericConnectionError LastErrorNumber => GenericConnectionError.None;
        public override string GetParameterPlaceholder(string fieldName) => "@" + fieldName;
        protected override void BeginTransactionHandler() { }
        protected override void RollbackTransactionHandler() { }
        protected override void CommitTransactionHandler() { }

        /// <summary>
        /// Records the command before returning it, even if it is never run; its DynamicSql then
        /// shows only the parameter list.
        /// </summary>
        public override IGenericCommand CreateCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout)
        {
            var command = new RecordingCommand(this, commandType, commandText, useEnhancedTimeout);
            Commands.Add(command);
            return command;
        }
    }

    internal sealed class RecordingCommand : GenericCommand
    {
        private readonly FakeConnection _connection;
        /// <summary>
        /// Null until the command runs; it then holds the text that ran, for DynamicSql.
        /// </summary>
        public string ExecutedText;

        public RecordingCommand(FakeConnection connection, GenericCommandType type, string text, bool enhanced) : base(type, text, enhanced)
        {
            _connection = connection;
        }

        // "[T] WHERE [ID]=@p1 {p1=1}": the executed text followed by the parameter values.
        public override string DynamicSql
        {
            get
            {
                var values = new List<string>();
                // Null values print as "null" and others use Convert.ToString, so a byte array
                // prints as System.Byte[].
                foreach (var p in GenericParameters) values.Add(p.Name + "=" + Convert.ToString(p.Value ?? "null"));
                return ExecutedText + " {" + string.Join(",", values) + "}";
            }
        }

        public override IGenericCommand Clone() => throw new NotSupportedException();
        public override void Prepare() { }

        public override int ExecuteNonQuery(params object[] parameterValues)
        {
            // Keeps the command text as it was at execution.
            ExecutedText = CommandText;
            return _connection.RowsAffected;
        }

        public override IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues)
        {
            ExecutedText = CommandText;
            // Dequeues one table per reader call; with none queued, an empty DataTable gives a
            // reader with no rows.
            return new TableReader(_connection.Results.Count > 0 ? _connection.Results.Dequeue() : new DataTable());
        }
    }

    internal sealed class TableReader : GenericRecord, IGenericReader
    {
        private readonly DataTableReader _reader;

        /// <summary>
        /// DataTableReader walks the table's rows in order.
        /// </summary>
        public TableReader(DataTable table) { _reader = table.CreateDataReader(); }

        public override object GetValue(int i) => _reader.GetValue(i);
        public override object GetValue(string name) => _reader[name];
        public override int GetValues(object[] values) => _reader.GetValues(values);
        public void Close() => _reader.Close();
        public void Dispose() => _reader.Dispose();
        public bool Read() => _reader.Read();
        public bool NextResult() => _reader.NextResult();
        public int FieldCount => _reader.FieldCount;
        public bool HasRows => _reader.HasRows;
        /// <summary>
        /// GetOrdinal throws IndexOutOfRangeException for an unknown name, and catching it turns
        /// the lookup into a yes or no.
        /// </summary>
        public bool Contains(string name) { try { _reader.GetOrdinal(name); return true; } catch (IndexOutOfRangeException) { return false; } }
        /// <summary>
        /// Fills names up to FieldCount, so the array must be at least that long.
        /// </summary>
        public int GetNames(string[] names) { for (int i = 0; i < FieldCount; i++) names[i] = _reader.GetName(i); return FieldCount; }
        public string GetName(int i) => _reader.GetName(i);
        public int GetOrdinal(string name) => _reader.GetOrdinal(name);
        /// <summary>
        /// Column descriptions come from the reader's schema table through ColumnInfoAdapter.
        /// </summary>
        public ColumnInfo[] GetColumnInfo() => ColumnInfoAdapter.GetColumnInfo(_reader.GetSchemaTable());
    }
}
