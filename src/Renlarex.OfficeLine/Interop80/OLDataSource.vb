' Exposes a database data source to COM callers by wrapping a GenericDevice and turning each
' interface call into calls on the device, its connections, its lookup helper or parameterized
' commands. The configuration lives in one of two places: a DataSourceSettings object while no
' device exists, and the device's SourceConfiguration once one does; every property accessor
' checks which of the two is current. bOpen snapshots the current configuration, discards any old
' device, builds a new one of the class chosen by the source type, and opens it. Queries,
' recordsets, readers, lookups and transactions then all need that device. BeginTrans can switch
' the device's primary connection to the COM connection, and CommitTrans or RollbackTrans switch
' it back when the device is idle again.
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Tools.COMInteropHelper
Imports Renlarex.Settings.OfficeLine
Imports OLSysIInterop80


Namespace Interop80
''' <summary>
''' Base class for databases.
''' </summary>
<Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._OLDataSource))> _
<Runtime.InteropServices.Guid("56ed84a8-6e70-4d18-9596-e646b2e96fe3")> _
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)> _
<Runtime.InteropServices.ProgId("OLSysIInterop80.OLDataSource")>
Public Class OLDataSource
    Implements OLSysIInterop80.OLDataSource, IRealObject

    ''' <summary>
    ''' Die eigentliche Datenquelle.
    ''' </summary>
    Private _realDevice As GenericDevice

    ''' <summary>
    ''' Holds the configuration while _realDevice is Nothing, and it is what CreateRealDevice reads
    ''' through nSourceType. Once a device exists, getters and setters use the device's
    ''' SourceConfiguration instead. The field starts as an empty instance, so the parameterless
    ''' constructor gives an object that can be configured through the setters before bOpen.
    ''' </summary>
    Private _realDataSourceSettings As New Data.Configuration.DataSourceSettings

    ''' <summary>
    ''' Set only by BeginTrans, and only when BeginTrans itself switched the primary connection to
    ''' COM. CommitTrans and RollbackTrans use it to switch back, so a COM primary connection that
    ''' some other code set is never reset here.
    ''' </summary>
    Private _primaryConnectionSwitched As Boolean
    ''' <summary>
    ''' This text is only stored and returned by sCnn2forApplication. What matters to the device is
    ''' the flag that the setter derives from whether the value is empty.
    ''' </summary>
    Private _cnn2forApplication As String
    ''' <summary>
    ''' Written only by Execute_Old, from the connection that failed, before the exception is
    ''' rethrown. A later successful call never clears it, so lLastErrorNumber reports the most
    ''' recent failure, or the enum's zero value if none has happened.
    ''' </summary>
    Private _lastErrorNumber As GenericConnectionError

#Region ".ctors"

    ''' <summary>
    ''' Eine neue Datenquelle.
    ''' </summary>
    Public Sub New()
        ' _realDevice stays Nothing, so the object holds only settings until bOpen creates a
        ' device. Members that use the device directly need that call first.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Eine existierende Datenquelle.
    ''' </summary>
    Public Sub New(dataSourceSettings As Data.Configuration.DataSourceSettings)
        ' The settings must be assigned before CreateRealDevice, because that method picks the
        ' device class through nSourceType, and nSourceType reads this field while no device
        ' exists.
        _realDataSourceSettings = dataSourceSettings

        ' The device is created but not opened. bOpen disposes it and builds a fresh one from the
        ' same configuration.
        _realDevice = CreateRealDevice()
    End Sub

    ''' <summary>
    ''' Eine existierende Datenquelle.
    ''' </summary>
    Friend Sub New(device As IGenericDevice)

        ' DirectCast throws InvalidCastException for any IGenericDevice that is not a
        ' GenericDevice or a subclass of it.
        _realDevice = DirectCast(device, GenericDevice)
        ' The settings are taken from the device, so the accessors and a later bOpen start from
        ' the configuration the device already uses.
        _realDataSourceSettings = _realDevice.SourceConfiguration
    End Sub

#End Region

    ''' <summary>
    ''' Liefert das .net-Objekt.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Function GetRealObject() As Object Implements IRealObject.GetRealObject

        ' Returns Nothing until a device exists. gbCreateDefaultUser and gbDropDefaultUser use
        ' this call to unwrap a master data source into its device.
        Return _realDevice
    End Function

    ''' <summary>
    ''' Erzeugt neue Datenquelleneinstellungen, wie es für die Konstruktoren von <see cref="OLDataSource"/> benötigt wird.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Shared Function CreateSettings(oDatasource As OLSysIInterop80.OLDataSource) As Data.Configuration.DataSourceSettings

        ' Instances of this class take the fast path: their current configuration (the device's
        ' when one exists) is cloned. The caller gets its own copy, and later edits on either side
        ' do not reach the other.
        Dim dataSource As OLDataSource = TryCast(oDatasource, OLDataSource)
        If dataSource IsNot Nothing Then
            Return dataSource.DataSourceSettings.Clone()
        End If

        ' Any other COM implementation is copied through its interface properties. Only the nine
        ' values below are carried over; fields such as SourceType keep whatever a new
        ' DataSourceSettings holds.
        Dim settings As New Data.Configuration.DataSourceSettings()
        settings.Applications = oDatasource.sApplications
        settings.Args = oDatasource.sArgs
        settings.DatabaseName = oDatasource.sDatabaseName
        settings.Description = oDatasource.sDescription
        settings.Name = oDatasource.sName
        settings.ServerName = oDatasource.sServerName
        settings.ServerVersion = oDatasource.nServerVersion
        settings.Station = oDatasource.sStation
        settings.Tag = oDatasource.sTag

        Return settings
    End Function

#Region "Properties und Methoden"

    ''' <summary>
    ''' New in Version 80.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Sub ResetDataSourceSettings(newDataSourceSettings As Data.Configuration.DataSourceSettings)

        ' The old device is disposed before the reference is dropped, so its connections are
        ' released. Afterwards bIsConnected reports False, and the accessors use the new settings
        ' until bOpen creates a device again.
        If _realDevice IsNot Nothing Then
            _realDevice.Dispose()
            _realDevice = Nothing
        End If

        _realDataSourceSettings = newDataSourceSettings
    End Sub

#Region "Connections and connection strings"
    ''' <summary>
    ''' Liefert zurück, ob die Datenquelle geöffnet ist.
    ''' </summary>
    Public ReadOnly Property bIsConnected() As Boolean Implements OLSysIInterop80._OLDataSource.bIsConnected
        Get
            ' Having no device yet, whether before bOpen or after ResetDataSourceSettings, counts
            ' as not connected rather than as an error.
            If _realDevice Is Nothing Then
                Return False
            End If

            Return _realDevice.IsConnected
        End Get
    End Property

    ''' <summary>
    ''' Liefert zurück, wie die Datenquelle geöffnet werden kann.
    ''' </summary>
    Public ReadOnly Property sConnection(sUID As String, sPWD As String, Optional bAccessProject As Boolean = False) As String Implements OLSysIInterop80._OLDataSource.sConnection
        Get
            ' Die Eigenschaft sollte bereits in der Version 7.0 gar nicht mehr unterstützt werden, 
            ' jedoch wurde dies versäumt. Erst rückwirkend mit Version 8.0 Build 0 wird dies nun
            ' durchgesetzt.
            Err.Raise(5, _
                "OLSysIInterop80._OLDataSource(sConnection)", "Funktion wird nicht mehr unterstützt!")

            ' Err.Raise above always throws error 5, so callers of this getter always receive that
            ' error and never this empty string.
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' For SOOE with an Azure SQL Server version, the link string comes from the Seos helper of
    ''' GlobalDevice or of MainDevice, and sUID and sPWD are not used. Otherwise the device's
    ''' connection string provider builds it for the LinkSource target from the given name and
    ''' password.
    ''' </summary>
    Public ReadOnly Property sLinkConnection(sUID As String, sPWD As String) As String Implements OLSysIInterop80._OLDataSource.sLinkConnection
        Get
            HandleString(sUID)
            HandleString(sPWD)

            ' VB's And evaluates both operands, so IsAzureSqlServer runs even when IsSOOE is
            ' False. The classification reads the stored settings field, not the device's
            ' configuration.
            If ConfigurationService.CommonSettings.IsSOOE And Data.Configuration.DataSourceSettings.IsAzureSqlServer(_realDataSourceSettings.ServerVersion) Then
                ' Global versus main is decided from the settings by
                ' PublicDataSourcesSettingsManager, not from the runtime class of _realDevice.
                If PublicDataSourcesSettingsManager.FigureOutDataSourceType(_realDataSourceSettings) = DataSourceType.Global Then
                    Return GlobalDevice.LinkConnectionStringForSeos(_realDevice)
                Else
                    Return MainDevice.LinkConnectionStringForSeos(_realDevice)
                End If
            End If

            Return _realDevice.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.LinkSource, New NamePasswordCredential(sUID, sPWD))
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Only closes the device; the device itself is kept. Afterwards the property accessors still
    ''' read its configuration and bIsConnected reports its state. The method returns True even when
    ''' there was no device to close.
    ''' </summary>
    Public Function bClose() As Boolean Implements OLSysIInterop80._OLDataSource.bClose

        If _realDevice IsNot Nothing Then
            _realDevice.Close()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Every call rebuilds the device, even when it is already connected. It then either opens
    ''' through the SOOE/Azure route or with the given credentials, and returns whether the open
    ''' succeeded.
    ''' </summary>
    Public Function bOpen(sUID As String, sPWD As String) As Boolean Implements OLSysIInterop80._OLDataSource.bOpen
        HandleString(sUID)
        HandleString(sPWD)

        If _realDevice IsNot Nothing Then
            ' The device's current configuration is cloned through CreateSettings(Me) before
            ' Dispose, so values set through the setters while the device existed carry over to
            ' the new device.
            _realDataSourceSettings = CreateSettings(Me)

            _realDevice.Dispose()
            _realDevice = Nothing
        End If

        ' _realDevice is Nothing at this point, so CreateRealDevice picks the class from the
        ' snapshot just taken. A source type changed since the last open therefore takes effect
        ' here.
        _realDevice = CreateRealDevice()

        ' This is the same SOOE/Azure routing as sLinkConnection. On this path the supplied user
        ' name and password are not passed on.
        If ConfigurationService.CommonSettings.IsSOOE And Data.Configuration.DataSourceSettings.IsAzureSqlServer(_realDataSourceSettings.ServerVersion) Then    'SOOE only
            If PublicDataSourcesSettingsManager.FigureOutDataSourceType(_realDataSourceSettings) = DataSourceType.Global Then
                Return GlobalDevice.TryOpenForSeos(_realDevice)
            Else
                Return MainDevice.TryOpenForSeos(_realDevice)
            End If
        End If

        ' On a False result, OpenFailureReason wraps the device's explanation for the failure.
        Return _realDevice.TryOpen(New NamePasswordCredential(sUID, sPWD))
    End Function

    ''' <summary>
    ''' Maps the source type to a device class. Application, Global and the fallback case pass
    ''' DeviceBehavior.WantDefaultConnection; Main is created without a behavior argument. Every
    ''' branch fetches connection settings from DataConfigProvider at the moment of creation.
    ''' </summary>
    Private Function CreateRealDevice() As GenericDevice

        ' Both callers clear _realDevice before calling, so nSourceType always reads
        ' _realDataSourceSettings here. Any value that is not Application, Global or Main yields a
        ' plain GenericDevice.
        Select Case nSourceType
            Case DataSourceType.Application
                Return New ApplicationDevice(_realDataSourceSettings, DataConfigProvider.GetConnectionSettings(), DeviceBehavior.WantDefaultConnection)
            Case DataSourceType.Global
                Return New GlobalDevice(_realDataSourceSettings, DataConfigProvider.GetConnectionSettings(), DeviceBehavior.WantDefaultConnection)
            Case DataSourceType.Main
                Return New MainDevice(_realDataSourceSettings, DataConfigProvider.GetConnectionSettings())
            Case Else
                Return New GenericDevice(_realDataSourceSettings, DataConfigProvider.GetConnectionSettings(), DeviceBehavior.WantDefaultConnection)
        End Select
    End Function

    ''' <summary>
    ''' The COM Execute has no flag for the ADO COM connection. Forwarding leaves
    ''' bUseAdoComConnection at False, so this path always runs on GenericConnection.
    ''' </summary>
    Private Sub Execute(sQry As String, Optional bExecDirect As Boolean = True, Optional bEnhancedTimeout As Boolean = False) Implements OLSysIInterop80._OLDataSource.Execute

        Execute_Old(sQry, bExecDirect, bEnhancedTimeout)
    End Sub

    ''' <summary>
    ''' The connection's third argument is the inverse of bExecDirect. For example, the default
    ''' bExecDirect = True passes False, and bExecDirect = False passes True.
    ''' </summary>
    Private Sub Execute_Old(sQry As String, Optional bExecDirect As Boolean = True, Optional bEnhancedTimeout As Boolean = False, Optional bUseAdoComConnection As Boolean = False) Implements OLSysIInterop80._OLDataSource.Execute_Old
        HandleString(sQry)

        Try
            If bUseAdoComConnection Then
                ' DirectCast requires the ADO COM connection object to be a GenericConnection;
                ' otherwise InvalidCastException is thrown before the statement runs.
                DirectCast(_realDevice.ConnectionAdoCom, GenericConnection).ExecuteNonQuery(sQry, bEnhancedTimeout, Not bExecDirect)
            Else
                _realDevice.GenericConnection.ExecuteNonQuery(sQry, bEnhancedTimeout, Not bExecDirect)
            End If
        Catch ex As Exception
            ' The error number is read from the same connection that ran the statement, so it
            ' belongs to this failure. The bare Throw then rethrows the original exception with
            ' its stack intact.
            If bUseAdoComConnection Then
                _lastErrorNumber = _realDevice.ConnectionAdoCom.LastErrorNumber
            Else
                _lastErrorNumber = _realDevice.GenericConnection.LastErrorNumber
            End If

            Throw
        End Try
    End Sub

    Public Function rsOpenRecordset(sQry As String, Optional nCursorType As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenForwardOnly, Optional nLockType As ADODB.LockTypeEnum = ADODB.LockTypeEnum.adLockReadOnly, Optional bEnhancedTimeout As Boolean = False, Optional nOptions As OLSysIInterop80.olDataRSOptionEnum = OLSysIInterop80.olDataRSOptionEnum.olDataRSOptionUseClient) As ADODB.Recordset Implements OLSysIInterop80._OLDataSource.rsOpenRecordset
        HandleString(sQry)

        ' Only the explicit server option selects a server-side cursor. Every other value of
        ' nOptions, including the default, ends in the client-side call below.
        If nOptions = OLSysIInterop80.olDataRSOptionEnum.olDataRSOptionUseServer Then
            Return _realDevice.ConnectionAdoCom.OpenRecordset(sQry, nCursorType, nLockType, bEnhancedTimeout, DataRecordsetOption.UseServer)
        End If

        Return _realDevice.ConnectionAdoCom.OpenRecordset(sQry, nCursorType, nLockType, bEnhancedTimeout, DataRecordsetOption.UseClient)
    End Function

    ''' <summary>
    ''' Liefert einen nicht mehr unterstützten Recordset.
    ''' </summary>
    Public Function OpenGenericRecordset(sQry As String, Optional bForwardOnlyReadOnly As Boolean = True, Optional bUseEnhancedTimeout As Boolean = False, Optional bIsStoredProcedure As Boolean = False) As OLSysIInterop80.GenericRecordset Implements OLSysIInterop80._OLDataSource.OpenGenericRecordset
        HandleString(sQry)

        If bIsStoredProcedure Then
            ' The stored-procedure flag only selects the command type. The result must be the data
            ' layer's GenericRecordset, or DirectCast throws, and it is then wrapped in the
            ' interop GenericRecordset for COM.
            Return New GenericRecordset(DirectCast(_realDevice.GenericConnection.OpenRecordset(sQry, GenericCommandType.StoredProcedure, bForwardOnlyReadOnly, bUseEnhancedTimeout), Renlarex.OfficeLine.Data.GenericRecordset))
        End If

        Return New GenericRecordset(DirectCast(_realDevice.GenericConnection.OpenRecordset(sQry, GenericCommandType.SqlString, bForwardOnlyReadOnly, bUseEnhancedTimeout), Renlarex.OfficeLine.Data.GenericRecordset))
    End Function

    ''' <summary>
    ''' Überprüft, ob eine Tabellenzeile oder ein Doku- bzw. Referenzeintrag existiert.
    ''' </summary>
    Public Function bExist(sKey As String, sTable As String, Optional sClause As String = "") As Boolean Implements OLSysIInterop80._OLDataSource.bExist
        HandleString(sKey)
        HandleString(sTable)
        HandleString(sClause)

        ' bExist, lCount, vntLookup, cSum and cMax all delegate to the device's Lookup helper with
        ' the same table and clause arguments. The empty default clause is passed through
        ' unchanged.
        Return _realDevice.Lookup.RowExists(sKey, sTable, sClause)
    End Function

    ''' <summary>
    ''' Ermittelt die Anzahl der Datensätze einer Tabelle bzw. welche den Kriterien entsprechen.
    ''' </summary>
    Public Function lCount(sTable As String, Optional sClause As String = "") As Integer Implements OLSysIInterop80._OLDataSource.lCount
        HandleString(sTable)
        HandleString(sClause)

        Return _realDevice.Lookup.RowCount(sTable, sClause)
    End Function

    ''' <summary>
    ''' Liefert den zuletzt gesetzten Wert einer Spalte einer Tabelle.
    ''' </summary>
    Public Function vntLookup(sColumn As String, sTable As String, Optional sClause As String = "", Optional vntDefault As Object = Nothing) As Object Implements OLSysIInterop80._OLDataSource.vntLookup
        HandleString(sColumn)
        HandleString(sTable)
        HandleString(sClause)
        HandleOptional(vntDefault)

        ' vntDefault is handed to the lookup itself, so any substitution of the default value
        ' happens there.
        Dim vntValue As Object = _realDevice.Lookup.GetValue(sColumn, sTable, sClause, vntDefault)

        ' A Nothing result is turned into DBNull.Value, so COM callers see a Null variant rather
        ' than Empty.
        If vntValue Is Nothing Then
            Return DBNull.Value
        End If

        Return vntValue
    End Function

    ''' <summary>
    ''' Ermittelt die Summe der Werte einer Spalte einer Tabelle.
    ''' </summary>
    Public Function cSum(sColumn As String, sTable As String, Optional sClause As String = "") As Decimal Implements OLSysIInterop80._OLDataSource.cSum
        HandleString(sColumn)
        HandleString(sTable)
        HandleString(sClause)

        Return _realDevice.Lookup.Sum(sColumn, sTable, sClause)
    End Function

    ''' <summary>
    ''' Ermittelt den Wert einer Spalte eines Datensatzes einer Tabelle mit dem maximalen Werte.
    ''' </summary>
    Public Function cMax(sColumn As String, sTable As String, Optional sClause As String = "") As Decimal Implements OLSysIInterop80._OLDataSource.cMax
        HandleString(sColumn)
        HandleString(sTable)
        HandleString(sClause)

        Return _realDevice.Lookup.Max(sColumn, sTable, sClause)
    End Function

    ''' <summary>
    ''' Ersetzt den Eigentümer-Präfix <c>@app@</c> durch den effektiven Eigentümer-Präfix.
    ''' </summary>
    Public Function sReplaceOwnerPrefix(sExp As String) As String Implements OLSysIInterop80._OLDataSource.sReplaceOwnerPrefix
        HandleString(sExp)

        ' A Static local in an instance method exists once per OLDataSource instance. It is
        ' created on the first call and reused by every later call on that instance.
        Static filter As New QueryFilterOwnerPrefix

        ' Macros are replaced first, and the owner-prefix filter then runs on the result. Both
        ' transformations therefore apply in one call.
        Return filter.ApplyFilter(sReplaceMacros(sExp))
    End Function

    ''' <summary>
    ''' Ersetzt Marko-Elemente in einer Zeichenfolge.
    ''' </summary>
    Public Function sReplaceMacros(sQry As String) As String Implements OLSysIInterop80._OLDataSource.sReplaceMacros
        HandleString(sQry)

        ' Built on each call from the server type of the current settings, taken from the device
        ' while one exists, so a later bOpen or ResetDataSourceSettings is followed.
        Dim filter As New QueryFilterMacro(DataSourceSettings.ServerType)

        Return filter.ApplyFilter(sQry)
    End Function

    ''' <summary>
    ''' Beginnt eine Transaktion.
    ''' </summary>
    Public Sub BeginTrans(comConnectionRequired As Boolean) Implements OLSysIInterop80._OLDataSource.BeginTrans
        ' The COM connection only matters when the caller asks for it. An active transaction on
        ' the second .NET connection cannot be combined with it, so that case throws. When idle
        ' with a non-COM primary, the primary is switched and the switch is remembered. In every
        ' other case, such as COM already being primary or a transaction already running, nothing
        ' changes.
        If comConnectionRequired Then
            If _realDevice.CurrentTransactionState = TransactionState.Active2ndNet Then
                Throw New DataTransactionMultiConnectionException()

            ElseIf (_realDevice.CurrentTransactionState = TransactionState.Idle) AndAlso (Not _realDevice.PrimaryConnectionIsCom) Then
                _realDevice.PrimaryConnectionIsCom = True
                ' Die Connections sind bereits getauscht worden, 
                ' nun zurückschalten, wenn alle Transaktionen beendet sind
                _primaryConnectionSwitched = True
            End If
        End If

        ' The transaction begins in every case, after any switch above, whatever
        ' comConnectionRequired was.
        _realDevice.GenericConnection.BeginTransaction()
    End Sub

    ''' <summary>
    ''' Beendet die Transaktion. Machtden Inhalt aller Recordsets zweifelhaft.
    ''' </summary>
    Public Sub CommitTrans() Implements OLSysIInterop80._OLDataSource.CommitTrans
        ' The commit runs before the check, so the state is the one left after this commit. The
        ' switch is undone only when this class made it and the device reports Idle; while a
        ' transaction is still active, the COM connection stays primary until a later commit or
        ' rollback.
        _realDevice.GenericConnection.CommitTransaction()

        ' Wenn wir die Verbindung für die Transaktion wegen einer COM
        ' logging-Transaktion gewechselt haben, dann stellen wir nun 
        ' die alte Verbindung wieder her
        If _primaryConnectionSwitched And (_realDevice.CurrentTransactionState = TransactionState.Idle) Then
            _realDevice.PrimaryConnectionIsCom = False
            _primaryConnectionSwitched = False
        End If
    End Sub

    ''' <summary>
    ''' Brich die Transaktion ab.
    ''' </summary>
    Public Sub RollbackTrans() Implements OLSysIInterop80._OLDataSource.RollbackTrans
        ' Rollback follows the same rule as CommitTrans: undo a switch this class made only once
        ' the device is Idle again.
        _realDevice.GenericConnection.RollbackTransaction()

        ' Wenn wir die Verbindung für die Transaktion wegen einer COM
        ' logging-Transaktion gewechselt haben, dann stellen wir nun 
        ' die alte Verbindung wieder her
        If _primaryConnectionSwitched And (_realDevice.CurrentTransactionState = TransactionState.Idle) Then
            _realDevice.PrimaryConnectionIsCom = False
            _primaryConnectionSwitched = False
        End If
    End Sub

    ''' <summary>
    ''' Kann von Formularen verwendet werden, die nur mit einer übergeordneten Transaktion das Formular beenden kann. 
    ''' Hebt das Verbot des Abschliessens eines Formulares bei bestehender Transaktion auf.
    ''' </summary>
    Public Function bPendingRollback() As Boolean Implements OLSysIInterop80._OLDataSource.bPendingRollback

        ' This is the GenericConnection's flag, returned unchanged.
        Return _realDevice.GenericConnection.PendingRollback
    End Function

    Public WriteOnly Property bNoTimeout() As Boolean Implements OLSysIInterop80._OLDataSource.bNoTimeout
        Set(Value As Boolean)
            ' The COM connection is always updated. The ADO.NET connection is updated only when
            ' the device has one, so a later ADO.NET connection is not affected by this call.
            _realDevice.ConnectionAdoCom.ConnectionSettings.NoTimeout = Value

            If _realDevice.ConnectionAdoNet IsNot Nothing Then
                _realDevice.ConnectionAdoNet.ConnectionSettings.NoTimeout = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert den Typ (Haupt, Global, sonstiger Provider) der Datenquelle.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Property nSourceType As DataSourceType
        Get
            ' Every configuration property below follows this pattern: read from the device's
            ' configuration when a device exists, else from _realDataSourceSettings, and write to
            ' the same place. A value set before bOpen is therefore the one CreateRealDevice and
            ' bOpen start from.
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.SourceType
            End If

            Return _realDataSourceSettings.SourceType
        End Get
        Set(value As DataSourceType)
            If _realDevice Is Nothing Then
                _realDataSourceSettings.SourceType = value

            Else
                ' Changing the type while a device exists does not change the device's class. The
                ' new type is used on the next bOpen, which snapshots this configuration and
                ' recreates the device from it.
                _realDevice.SourceConfiguration.SourceType = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert den SQL-Server-Name bzw. Access-DB Pfad.
    ''' </summary>
    Public Property sServerName() As String Implements OLSysIInterop80._OLDataSource.sServerName
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.ServerName
            End If

            Return _realDataSourceSettings.ServerName
        End Get
        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.ServerName = Value

            Else
                _realDevice.SourceConfiguration.ServerName = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert den Datenbank-Namen.
    ''' </summary>
    Public Property sDatabaseName() As String Implements OLSysIInterop80._OLDataSource.sDatabaseName
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.DatabaseName
            End If

            Return _realDataSourceSettings.DatabaseName
        End Get
        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.DatabaseName = Value

            Else
                _realDevice.SourceConfiguration.DatabaseName = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert die Breite eines Feldes.
    ''' </summary>
    Public Function lGetDefinedSize(sTable As String, sField As String) As Integer Implements OLSysIInterop80._OLDataSource.lGetDefinedSize
        HandleString(sTable)
        HandleString(sField)

        ' The column size comes from the device's schema information provider, with the table and
        ' field names passed through.
        Return _realDevice.SchemaInfoProvider.TryGetDefinedColumnSize(sTable, sField)
    End Function

    ''' <summary>
    ''' Liefert die Revision einer Tabelle (USysCatalog).
    ''' </summary>
    Public ReadOnly Property nTableRevision(sTable As String) As Int16 Implements OLSysIInterop80._OLDataSource.nTableRevision
        Get
            HandleString(sTable)

            ' Table names are looked up in USysCatalog.
            Dim cmd = _realDevice.GenericConnection.CreateSqlStringCommand()
            cmd.CommandText = "SELECT Revision FROM USysCatalog WHERE [Table]=@TableName"
            ' The table name is bound as a parameter rather than joined into the SQL, so quotes in
            ' sTable need no escaping.
            cmd.AppendInParameter("TableName", GetType(String), sTable)
            cmd.Behaviour = GenericCommandBehaviour.NoDefaultValues

            Using reader = cmd.ExecuteReader()
                ' Only the first row is read. GetInt16 expects a column that reads as a 16-bit
                ' integer, and a table with no catalog row yields 0.
                If reader.Read() Then
                    Return reader.GetInt16(0)

                Else
                    Return 0
                End If
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Überprüft, ob der Datenbankbenutzer Datenbanken aus- oder abhängen kann, und 
    ''' ob er Datenbanken erstellen oder löschen kann.
    ''' </summary>
    Public Function bCanDatabaseUserAdministrateDatabases(sUser As String) As Boolean Implements OLSysIInterop80._OLDataSource.bCanDatabaseUserAdministrateDatabases
        HandleString(sUser)

        Return _realDevice.DatabaseUserPossibilities.CanAdministrateDatabases(sUser)
    End Function

    ''' <summary>
    ''' Liefert den eindeutiger Genernaten GUID.
    ''' </summary>
    Public ReadOnly Property sGuid() As String Implements OLSysIInterop80._OLDataSource.sGuid
        Get
            ' sGuid and ResetGUID both go straight to the device, so they need one to exist.
            Return _realDevice.GUID
        End Get
    End Property

    ''' <summary>
    ''' Setzt die GUID der Datenquelle.
    ''' </summary>
    Public Sub ResetGUID() Implements OLSysIInterop80._OLDataSource.ResetGUID

        _realDevice.ResetGUID()
    End Sub

    ''' <summary>
    ''' Liefert eine Spalte aus einem File um sie zu binarisieren.
    ''' </summary>
    <Obsolete("Read by chunks is no more required.")>
    Public Function vntGetMemo(col As ADODB.Field) As Object Implements OLSysIInterop80._OLDataSource.vntGetMemo

        ' The whole field value is returned in one read, whatever its size.
        Return col.Value
    End Function

    ''' <summary>
    ''' Liefert die Informationen über die Datenquelle (Beschreibung, MessageBoxen Parameter...).
    ''' </summary>
    Public ReadOnly Property sInfo() As String Implements OLSysIInterop80._OLDataSource.sInfo
        Get
            Return _realDevice.SourceConfiguration.Info
        End Get
    End Property

    ''' <summary>
    ''' Liefert einen Eintrag aus USysSetup.
    ''' </summary>
    Public Property sUSysProperty(sName As String, Optional sTree As String = "Application", Optional sToken As String = "*") As String Implements OLSysIInterop80._OLDataSource.sUSysProperty
        Get
            ' The getter reads the first matching row's VALUE as a string and returns String.Empty
            ' when no row matches. By default it looks in Tree "Application" with Token "*".
            Dim cmd = _realDevice.GenericConnection.CreateSqlStringCommand()
            cmd.CommandText = "SELECT VALUE FROM USysSetup WHERE Tree=@Tree AND Token=@Token AND Property=@Property"

            cmd.AppendInParameter("Tree", GetType(String), sTree)
            cmd.AppendInParameter("Token", GetType(String), sToken)
            cmd.AppendInParameter("Property", GetType(String), sName)
            cmd.Behaviour = GenericCommandBehaviour.NoDefaultValues

            Using reader = cmd.ExecuteReader()
                If reader.Read() Then
                    Return reader.GetString(0)

                Else
                    Return String.Empty
                End If
            End Using
        End Get

        Set(value As String)
            HandleString(value)

            Dim cmd = _realDevice.GenericConnection.CreateSqlStringCommand()
            ' The setter replaces the entry by deleting first and then inserting. Every row
            ' matching Tree, Token and Property is removed, so after a non-empty set exactly one
            ' such row written by this code remains.
            cmd.CommandText = "DELETE FROM USysSetup WHERE Tree=@Tree AND Token=@Token AND Property=@Property"

            cmd.AppendInParameter("Tree", GetType(String), sTree)
            cmd.AppendInParameter("Token", GetType(String), sToken)
            cmd.AppendInParameter("Property", GetType(String), sName)
            cmd.Behaviour = GenericCommandBehaviour.NoDefaultValues
            cmd.ExecuteNonQuery()

            ' In VB, Nothing compares equal to "", so setting either Nothing or an empty string
            ' removes the entry without inserting a new one.
            If value <> "" Then
                cmd = _realDevice.GenericConnection.CreateSqlStringCommand()
                cmd.CommandText = "INSERT INTO USysSetup (Tree, Token, Property, Value) VALUES (@Tree, @Token, @Property, @Value)"

                cmd.AppendInParameter("Tree", GetType(String), sTree)
                cmd.AppendInParameter("Token", GetType(String), sToken)
                cmd.AppendInParameter("Property", GetType(String), sName)
                cmd.AppendInParameter("Value", GetType(String), value)
                cmd.Behaviour = GenericCommandBehaviour.NoDefaultValues
                cmd.ExecuteNonQuery()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert eine fortlaufende Nummer.
    ''' </summary>
    Public Function lGetTan(sTable As String, Optional nManId As Short = 0, Optional nIncrement As Short = 1) As Integer Implements OLSysIInterop80._OLDataSource.lGetTan
        HandleString(sTable)

        ' A device that implements ITanProvider produces the number itself. Any other device is
        ' handled by MainDevice's shared GetTan with the same arguments. The defaults are nManId 0
        ' and nIncrement 1.
        If TypeOf _realDevice Is ITanProvider Then
            Dim tp As ITanProvider = DirectCast(_realDevice, ITanProvider)
            Return tp.GetTan(sTable, nManId, nIncrement)

        Else
            Return MainDevice.GetTan(_realDevice, sTable, nManId, nIncrement)
        End If
    End Function

    ''' <summary>
    ''' Liefert einen schreibgeschützten Datenreader.
    ''' </summary>
    ''' <param name="sQuery">Die erste Spalte gibt den id als Active.Field value ank</param>
    Public Function OpenReader(sQuery As String) As OLSysIInterop80.DataReader Implements OLSysIInterop80._OLDataSource.OpenReader

        HandleString(sQuery)

        ' The reader uses the connection's default ExecuteReader behavior and is wrapped in the
        ' interop DataReader. The caller receives only that wrapper.
        Dim realReader As IGenericReader = _realDevice.GenericConnection.ExecuteReader(sQuery)

        Return New DataReader(realReader)
    End Function

    ''' <summary>
    ''' Liefert einen verbundenen Datenreader.
    ''' </summary>
    ''' <param name="sQuery">Die erste Spalte gibt den id als Active.Field value ank</param>
    Public Function OpenConnectedReader(sQuery As String) As OLSysIInterop80.DataReader Implements OLSysIInterop80._OLDataSource.OpenConnectedReader

        HandleString(sQuery)

        ' Same as OpenReader, except that it asks for GenericReaderBehaviour.Connected and passes
        ' True as the extra argument.
        Dim realReader As IGenericReader = _realDevice.GenericConnection.ExecuteReader(sQuery, GenericReaderBehaviour.Connected, True)

        Return New DataReader(realReader)
    End Function

    ''' <summary>
    ''' Liefert den Typ des Datenbankservers.
    ''' </summary>
    Public ReadOnly Property nServerType() As olDataServerEnum Implements OLSysIInterop80._OLDataSource.nServerType
        Get
            ' Unlike the other configuration properties, this one has no setter.
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.ServerType

            Else
                Return _realDataSourceSettings.ServerType
            End If
        End Get
    End Property

    ''' <summary>
    ''' Liefert die Version des Datenbankservers.
    ''' </summary>
    Public Property nServerVersion() As olDataServerVersionEnum Implements OLSysIInterop80._OLDataSource.nServerVersion
        Get

            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.ServerVersion

            Else
                Return _realDataSourceSettings.ServerVersion
            End If
        End Get

        Set(value As olDataServerVersionEnum)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.ServerVersion = value

            Else
                _realDevice.SourceConfiguration.ServerVersion = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert den Datenquellen-Name. Muss als Schüsselwert für die .ldb/.xml-Datei verwendet werden.
    ''' </summary>
    Public Property sName() As String Implements OLSysIInterop80._OLDataSource.sName
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Name

            Else
                Return _realDataSourceSettings.Name
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Name = Value

            Else
                _realDevice.SourceConfiguration.Name = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert die Anzahl der Mandanten einer Hauptdatenquelle.
    ''' </summary>
    Public ReadOnly Property lMandators As Integer Implements OLSysIInterop80._OLDataSource.lMandators
        Get

            If _realDevice IsNot Nothing Then
                ' A MainDevice answers from its own count. Any other device type is asked through
                ' MainDevice's shared helper, and without a device the stored MandantInfo is
                ' converted with ConversionHelper.ToInt32.
                Dim hd As MainDevice = TryCast(_realDevice, MainDevice)
                If hd IsNot Nothing Then
                    Return hd.Mandantors
                Else
                    Return MainDevice.GetMandantors(_realDevice)
                End If

            Else
                Return ConversionHelper.ToInt32(_realDataSourceSettings.MandantInfo)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Kennzeichnung des eingesetzten Mandanten.
    ''' </summary>
    Public Property sTag() As String Implements OLSysIInterop80._OLDataSource.sTag
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Tag

            Else
                Return _realDataSourceSettings.Tag
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Tag = Value

            Else
                _realDevice.SourceConfiguration.Tag = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert die Beschreibung der Anwendung.
    ''' </summary>
    Public Property sApplications() As String Implements OLSysIInterop80._OLDataSource.sApplications
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Applications

            Else
                Return _realDataSourceSettings.Applications
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Applications = Value

            Else
                _realDevice.SourceConfiguration.Applications = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wahl des Verbindungstyps: SaveBox, Progid, TCP/IP...
    ''' </summary>
    Public Property sStation() As String Implements OLSysIInterop80._OLDataSource.sStation
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Station

            Else
                Return _realDataSourceSettings.Station
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Station = Value

            Else
                _realDevice.SourceConfiguration.Station = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert zusätzliche Parameter beim Auflauf des Formularservers.
    ''' </summary>
    Public Property sArgs() As String Implements OLSysIInterop80._OLDataSource.sArgs
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Args

            Else
                Return _realDataSourceSettings.Args
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Args = Value

            Else
                _realDevice.SourceConfiguration.Args = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Liefert die Ausführliche Beschreibung der Datenquelle (Logfileschreiben zB).
    ''' </summary>
    Public Property sDescription() As String Implements OLSysIInterop80._OLDataSource.sDescription
        Get
            If _realDevice IsNot Nothing Then
                Return _realDevice.SourceConfiguration.Description

            Else
                Return _realDataSourceSettings.Description
            End If
        End Get

        Set(Value As String)
            HandleString(Value)

            If _realDevice Is Nothing Then
                _realDataSourceSettings.Description = Value

            Else
                _realDevice.SourceConfiguration.Description = Value
            End If
        End Set
    End Property

#Region "Internal Properties"
    ''' <summary>
    ''' Die Verbindungszeichenkette für die Datendenlinkverbindung der Anwendungsdatenbank.
    ''' </summary>
    Public Property sCnn2forApplication() As String Implements OLSysIInterop80._OLDataSource.sCnn2forApplication
        Get
            Return _cnn2forApplication
        End Get
        Set(Value As String)
            HandleString(Value)

            ' This setter needs a device. A non-empty value turns on the COM connection's second
            ' connection, while an empty string or Nothing turns it off. The flag is set before
            ' the value is stored, so a failure leaves the old value in place.
            _realDevice.ConnectionAdoCom.Use2ndConnection = Not String.IsNullOrEmpty(Value)

            _cnn2forApplication = Value
        End Set
    End Property

#End Region
#End Region

#Region "Methoden die in Formular im Zusammenhang mit dem Betreiber benötigt werden."

    ''' <summary>
    ''' Klont das OLDataSource-Objekt. New in Version 80.
    ''' </summary>
    Public Function oClone() As OLSysIInterop80.OLDataSource Implements OLSysIInterop80._OLDataSource.oClone

        ' The clone gets a cloned copy of the stored settings field and no device. It is
        ' unconnected and needs its own bOpen before any device-backed member can be used.
        Dim cloneResult = New OLDataSource()
        cloneResult._realDataSourceSettings = _realDataSourceSettings.Clone()

        Return cloneResult
    End Function

    ''' <summary>
    ''' Erstellt einen Standarduser mit vollen Rechten im aktuellen SQL-Server und in den gewünschten Datenbanken
    ''' </summary>
    Public Function gbCreateDefaultUser(oDSMaster As OLSysIInterop80.OLDataSource) As Boolean Implements OLSysIInterop80._OLDataSource.gbCreateDefaultUser

        Dim realMaster As IGenericDevice = Nothing

        ' Without a device there is nothing to create the user on, so the method reports False
        ' instead of throwing.
        If _realDevice Is Nothing Then
            Return False
        End If

        If oDSMaster IsNot Nothing Then
            ' The master must be an instance of this class, or DirectCast throws. A master that
            ' has no device unwraps to Nothing, because GetRealObject returns Nothing in that
            ' case.
            realMaster = DirectCast(DirectCast(oDSMaster, OLDataSource).GetRealObject(), IGenericDevice)
        End If

        Return MainDevice.TryCreateDefaultUser(_realDevice, realMaster)
    End Function

    ''' <summary>
    ''' Löscht einen Standarduser der als Master dya in datenquelle angelegt wird.
    ''' </summary>
    Public Function gbDropDefaultUser(oDSMaster As OLSysIInterop80.OLDataSource) As Boolean Implements OLSysIInterop80._OLDataSource.gbDropDefaultUser

        Dim realMaster As IGenericDevice = Nothing

        ' gbDropDefaultUser follows the same rules as gbCreateDefaultUser: False without a device,
        ' and an optional master unwrapped through GetRealObject.
        If _realDevice Is Nothing Then
            Return False
        End If

        If oDSMaster IsNot Nothing Then
            realMaster = DirectCast(DirectCast(oDSMaster, OLDataSource).GetRealObject(), IGenericDevice)
        End If

        Return MainDevice.DropDefaultUser(_realDevice, realMaster)
    End Function

    Private ReadOnly Property OpenFailureReason As OLSysIInterop80.ErrorItem Implements OLSysIInterop80._OLDataSource.OpenFailureReason
        Get
            ' Without a device there is no failure to describe, so COM callers receive Nothing.
            If _realDevice Is Nothing Then
                Return Nothing
            End If

            ' Each read wraps the device's current reason in a new ErrorItem.
            Return New ErrorItem(_realDevice.OpenFailureReason)
        End Get
    End Property

    ''' <summary>
    ''' This is the single place that chooses between the device's configuration and the stored
    ''' settings. CreateSettings and sReplaceMacros read through it.
    ''' </summary>
    Private ReadOnly Property DataSourceSettings() As Data.Configuration.DataSourceSettings
        Get
            If _realDevice Is Nothing Then
                Return _realDataSourceSettings
            End If

            Return _realDevice.SourceConfiguration
        End Get
    End Property

    ''' <summary>
    ''' Internal Method.
    ''' </summary>
    Public Function oCloneRealConnection() As Object Implements OLSysIInterop80._OLDataSource.oCloneRealConnection
        ' The clone is made from the ADO.NET connection, so it needs both a device and that
        ' connection.
        Return _realDevice.ConnectionAdoNet.CloneRealConnection()
    End Function

    Public ReadOnly Property lLastErrorNumber As olDataLastErrorEnum Implements OLSysIInterop80._OLDataSource.lLastErrorNumber
        Get
            ' The stored GenericConnectionError is returned as the COM enum olDataLastErrorEnum.
            Return _lastErrorNumber
        End Get
    End Property

    Public Function bCanDatabaseUserManageDatabases(sUser As String) As Boolean Implements OLSysIInterop80._OLDataSource.bCanDatabaseUserManageDatabases
        HandleString(sUser)

        ' bCanDatabaseUserManageDatabases, bCanDatabaseUserManageLogins and
        ' bIsDatabaseUserDeletable each pass the user name to the device's
        ' DatabaseUserPossibilities helper.
        Return _realDevice.DatabaseUserPossibilities.CanManageDatabases(sUser)
    End Function

    Public Function bCanDatabaseUserManageLogins(sUser As String) As Boolean Implements OLSysIInterop80._OLDataSource.bCanDatabaseUserManageLogins
        HandleString(sUser)

        Return _realDevice.DatabaseUserPossibilities.CanManageLogins(sUser)
    End Function

    Public Function bIsDatabaseUserDeletable(sUser As String) As Boolean Implements OLSysIInterop80._OLDataSource.bIsDatabaseUserDeletable
        HandleString(sUser)

        Return _realDevice.DatabaseUserPossibilities.IsDeletable(sUser)
    End Function

#End Region

    Public Function vntUniversal80(nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._OLDataSource.vntUniversal80

        ' The Select has only a Case Else, so every nFunction value raises error 5 with that
        ' number in the message. The Return Nothing after it is never reached by a normal return.
        Select Case nFunction

            Case Else
                'Nicht unterstützte Funktionalität!
                Err.Raise(5, _
                   "OLSysIInterop80._OLDataSource(vntUniversal)", _
                   "Nicht unterstützte Funktion " & nFunction.ToString() & "!")

        End Select

        Return Nothing
    End Function

End Class
End Namespace
