// Stand-in for ADODB (the COM interop assembly of Microsoft ActiveX Data Objects 2.x): the interfaces,
// co-classes and enums its callers use, with the real names, signatures and enum values. There is no COM
// runtime here, so creating a co-class (new ConnectionClass(), new CommandClass(), new RecordsetClass())
// fails the way it does on a machine where the ADO classes are not registered: with a COMException
// carrying REGDB_E_CLASSNOTREG. No object of these classes can exist, so their members are never reached.
using System;
using System.Runtime.InteropServices;

namespace ADODB
{
    #region Enums

    public enum DataTypeEnum
    {
        adEmpty = 0,
        adSmallInt = 2,
        adInteger = 3,
        adSingle = 4,
        adDouble = 5,
        adCurrency = 6,
        adDate = 7,
        adBSTR = 8,
        adIDispatch = 9,
        adError = 10,
        adBoolean = 11,
        adVariant = 12,
        adIUnknown = 13,
        adDecimal = 14,
        adTinyInt = 16,
        adUnsignedTinyInt = 17,
        adUnsignedSmallInt = 18,
        adUnsignedInt = 19,
        adBigInt = 20,
        adUnsignedBigInt = 21,
        adFileTime = 64,
        adGUID = 72,
        adBinary = 128,
        adChar = 129,
        adWChar = 130,
        adNumeric = 131,
        adUserDefined = 132,
        adDBDate = 133,
        adDBTime = 134,
        adDBTimeStamp = 135,
        adChapter = 136,
        adPropVariant = 138,
        adVarNumeric = 139,
        adVarChar = 200,
        adLongVarChar = 201,
        adVarWChar = 202,
        adLongVarWChar = 203,
        adVarBinary = 204,
        adLongVarBinary = 205
    }

    public enum ParameterDirectionEnum
    {
        adParamUnknown = 0,
        adParamInput = 1,
        adParamOutput = 2,
        adParamInputOutput = 3,
        adParamReturnValue = 4
    }

    public enum CommandTypeEnum
    {
        adCmdUnspecified = -1,
        adCmdUnknown = 8,
        adCmdText = 1,
        adCmdTable = 2,
        adCmdStoredProc = 4,
        adCmdFile = 256,
        adCmdTableDirect = 512
    }

    public enum ExecuteOptionEnum
    {
        adOptionUnspecified = -1,
        adAsyncExecute = 16,
        adAsyncFetch = 32,
        adAsyncFetchNonBlocking = 64,
        adExecuteNoRecords = 128,
        adExecuteStream = 1024,
        adExecuteRecord = 2048
    }

    public enum CursorTypeEnum
    {
        adOpenUnspecified = -1,
        adOpenForwardOnly = 0,
        adOpenKeyset = 1,
        adOpenDynamic = 2,
        adOpenStatic = 3
    }

    public enum LockTypeEnum
    {
        adLockUnspecified = -1,
        adLockReadOnly = 1,
        adLockPessimistic = 2,
        adLockOptimistic = 3,
        adLockBatchOptimistic = 4
    }

    public enum CursorLocationEnum
    {
        adUseNone = 1,
        adUseServer = 2,
        adUseClient = 3,
        adUseClientBatch = 3
    }

    public enum ObjectStateEnum
    {
        adStateClosed = 0,
        adStateOpen = 1,
        adStateConnecting = 2,
        adStateExecuting = 4,
        adStateFetching = 8
    }

    public enum FieldAttributeEnum
    {
        adFldUnspecified = -1,
        adFldMayDefer = 2,
        adFldUpdatable = 4,
        adFldUnknownUpdatable = 8,
        adFldFixed = 16,
        adFldIsNullable = 32,
        adFldMayBeNull = 64,
        adFldLong = 128,
        adFldRowID = 256,
        adFldRowVersion = 512,
        adFldCacheDeferred = 4096,
        adFldIsChapter = 8192,
        adFldNegativeScale = 16384,
        adFldKeyColumn = 32768,
        adFldIsRowURL = 65536,
        adFldIsDefaultStream = 131072,
        adFldIsCollection = 262144
    }

    #endregion

    #region Interfaces

    public interface Error
    {
        int Number { get; }
        string Source { get; }
        string Description { get; }
        string SQLState { get; }
        int NativeError { get; }
    }

    public interface Errors : System.Collections.IEnumerable
    {
        int Count { get; }
        Error this[object index] { get; }
        void Clear();
    }

    public interface Property
    {
        object Value { get; set; }
        string Name { get; }
    }

    public interface Properties : System.Collections.IEnumerable
    {
        int Count { get; }
        Property this[object index] { get; }
    }

    public interface Field
    {
        string Name { get; }
        object Value { get; set; }
        DataTypeEnum Type { get; }
        int DefinedSize { get; }
        int ActualSize { get; }
        int Attributes { get; }
        byte Precision { get; }
        byte NumericScale { get; }
        Properties Properties { get; }
    }

    public interface Fields : System.Collections.IEnumerable
    {
        int Count { get; }
        Field this[object index] { get; }
    }

    public interface _Parameter
    {
        string Name { get; set; }
        object Value { get; set; }
        DataTypeEnum Type { get; set; }
        ParameterDirectionEnum Direction { get; set; }
        int Size { get; set; }
    }

    public interface Parameter : _Parameter
    {
    }

    public interface Parameters : System.Collections.IEnumerable
    {
        int Count { get; }
        Parameter this[object index] { get; }
        void Append(object Object);
        void Delete(object Index);
        void Refresh();
    }

    public interface _Connection
    {
        string ConnectionString { get; set; }
        int CommandTimeout { get; set; }
        int ConnectionTimeout { get; set; }
        CursorLocationEnum CursorLocation { get; set; }
        int State { get; }
        Errors Errors { get; }
        Properties Properties { get; }
        void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1);
        void Close();
        Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1);
        int BeginTrans();
        void CommitTrans();
        void RollbackTrans();
    }

    [CoClass(typeof(ConnectionClass))]
    public interface Connection : _Connection
    {
    }

    public interface _Command
    {
        Connection ActiveConnection { get; set; }
        string CommandText { get; set; }
        int CommandTimeout { get; set; }
        bool Prepared { get; set; }
        CommandTypeEnum CommandType { get; set; }
        Parameters Parameters { get; }
        Properties Properties { get; }
        Recordset Execute(out object RecordsAffected, ref object Parameters, int Options = -1);
        Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null);
    }

    [CoClass(typeof(CommandClass))]
    public interface Command : _Command
    {
    }

    public interface _Recordset
    {
        int State { get; }
        bool EOF { get; }
        bool BOF { get; }
        int RecordCount { get; }
        Fields Fields { get; }
        CursorLocationEnum CursorLocation { get; set; }
        object ActiveConnection { get; set; }
        void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1);
        void Close();
        void MoveNext();
        void MoveFirst();
        void MoveLast();
        void MovePrevious();
        object GetRows(int Rows = -1, object Start = null, object Fields = null);
        Recordset NextRecordset(out object RecordsAffected);
        void AddNew(object FieldList = null, object Values = null);
        void Update(object Fields = null, object Values = null);
        void Delete(int AffectRecords = 1);
        void CancelUpdate();
    }

    [CoClass(typeof(RecordsetClass))]
    public interface Recordset : _Recordset
    {
    }

    #endregion

    #region Co-classes

    internal static class ComClass
    {
        /// <summary>
        /// REGDB_E_CLASSNOTREG: the COM class is not registered on this machine.
        /// </summary>
        internal const int ClassNotRegistered = unchecked((int)0x80040154);

        /// <summary>
        /// Callers that test the exception's ErrorCode for 0x80040154 see the same HRESULT as when
        /// ADO really is not registered. The message names the ProgID, whereas the one .NET raises
        /// for this failure names the CLSID.
        /// </summary>
        internal static COMException NotRegistered(string progId)
        {
            return new COMException("Retrieving the COM class factory for component " + progId + " failed: Class not registered (Exception from HRESULT: 0x80040154 (REGDB_E_CLASSNOTREG)).", ClassNotRegistered);
        }

        internal static Exception Unreachable()
        {
            return new InvalidOperationException("No ADODB object exists without the COM runtime.");
        }
    }

    public class ConnectionClass : Connection
    {
        /// <summary>
        /// Throws on every call, even on a machine where ADO is installed. There the interop class
        /// would create a live ADO Connection, so no code after new ConnectionClass() runs in this
        /// build.
        /// </summary>
        public ConnectionClass()
        {
            throw ComClass.NotRegistered("ADODB.Connection");
        }

        public string ConnectionString { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public int CommandTimeout { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public int ConnectionTimeout { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public CursorLocationEnum CursorLocation { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public int State => throw ComClass.Unreachable();
        public Errors Errors => throw ComClass.Unreachable();
        public Properties Properties => throw ComClass.Unreachable();
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1) => throw ComClass.Unreachable();
        public void Close() => throw ComClass.Unreachable();
        public Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1) => throw ComClass.Unreachable();
        public int BeginTrans() => throw ComClass.Unreachable();
        public void CommitTrans() => throw ComClass.Unreachable();
        public void RollbackTrans() => throw ComClass.Unreachable();
    }

    public class CommandClass : Command
    {
        /// <summary>
        /// Throws on every call, unlike the interop class, which creates an ADO Command wherever
        /// ADO is registered. Code that needs a command object stops at this constructor.
        /// </summary>
        public CommandClass()
        {
            throw ComClass.NotRegistered("ADODB.Command");
        }

        public Connection ActiveConnection { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public string CommandText { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public int CommandTimeout { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public bool Prepared { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public CommandTypeEnum CommandType { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public Parameters Parameters => throw ComClass.Unreachable();
        public Properties Properties => throw ComClass.Unreachable();
        public Recordset Execute(out object RecordsAffected, ref object Parameters, int Options = -1) => throw ComClass.Unreachable();
        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null) => throw ComClass.Unreachable();
    }

    public class RecordsetClass : Recordset
    {
        /// <summary>
        /// Throws on every call, unlike the interop class, which creates an ADO Recordset wherever
        /// ADO is registered. No recordset can be opened or walked here.
        /// </summary>
        public RecordsetClass()
        {
            throw ComClass.NotRegistered("ADODB.Recordset");
        }

        public int State => throw ComClass.Unreachable();
        public bool EOF => throw ComClass.Unreachable();
        public bool BOF => throw ComClass.Unreachable();
        public int RecordCount => throw ComClass.Unreachable();
        public Fields Fields => throw ComClass.Unreachable();
        public CursorLocationEnum CursorLocation { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public object ActiveConnection { get => throw ComClass.Unreachable(); set => throw ComClass.Unreachable(); }
        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1) => throw ComClass.Unreachable();
        public void Close() => throw ComClass.Unreachable();
        public void MoveNext() => throw ComClass.Unreachable();
        public void MoveFirst() => throw ComClass.Unreachable();
        public void MoveLast() => throw ComClass.Unreachable();
        public void MovePrevious() => throw ComClass.Unreachable();
        public object GetRows(int Rows = -1, object Start = null, object Fields = null) => throw ComClass.Unreachable();
        public Recordset NextRecordset(out object RecordsAffected) => throw ComClass.Unreachable();
        public void AddNew(object FieldList = null, object Values = null) => throw ComClass.Unreachable();
        public void Update(object Fields = null, object Values = null) => throw ComClass.Unreachable();
        public void Delete(int AffectRecords = 1) => throw ComClass.Unreachable();
        public void CancelUpdate() => throw ComClass.Unreachable();
    }

    #endregion
}
