' COM entry point that opens sessions and Mandant objects on the application engine and exposes
' engine-wide errors and disposal. The class holds no fields. Each call goes to ApplicationEngine,
' and results come back in new wrappers such as Session. Creating a Mandant always opens a Session
' first, either from a data source object or by data source name, and then asks that session for
' the Mandant. Connection, licence, multi-user and user-manager failures are appended to
' ApplicationEngine.ApplicationStateInfo before they are rethrown. oErrors wraps that same state
' object.
Imports Renlarex.Core
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Settings
Imports Renlarex.Core.MultiUser
Imports Renlarex.Core.Reporting
Imports Renlarex.Core.Commands
Imports Renlarex.Core.Windows
Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Engine.Services
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Schema
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data.Infrastructure
Imports Renlarex.OfficeLine.Data.DataTransfer
Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Client.Callback
Imports Renlarex.OfficeLine.Internal
Imports System.Runtime.InteropServices
Imports OLSysIInterop70


Namespace Interop70
<ClassInterface(ClassInterfaceType.None), Guid("2e6eb531-83f9-4ee8-b451-958bdf5993df"), ComDefaultInterface(GetType(_Engine)), ProgId("OLSysIInterop70.Engine")>
Public Class Engine
    Implements OLSysIInterop70.Engine


    ''' <summary>
    ''' Converts the COM data source into engine settings with OLDataSource.CreateSettings and
    ''' resolves the optional callback with GetCallbackInterface. It then wraps the new engine
    ''' session, together with hWnd, in a Session. An invalid callback throws before any session is
    ''' attempted.
    ''' </summary>
    Public Function oCreateSession( _
        ByVal oDataSource As OLSysIInterop70.OLDataSource, _
        ByVal sAppName As String, _
        ByVal sBenutzer As String, _
        ByVal sPasswort As String, _
        Optional ByVal hWnd As Integer = 0, _
        Optional ByVal oClientCallback As Object = Nothing, _
        Optional ByVal oErrors As OLSysIInterop70.ErrorCollection = Nothing) As OLSysIInterop70.Session _
            Implements _Engine.oCreateSession

        Dim credential = New NamePasswordCredential(sBenutzer, sPasswort)

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sBenutzer)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sPasswort)

        Dim pDatabaseSettings As Renlarex.OfficeLine.Data.Configuration.DataSourceSettings = OLDataSource.CreateSettings(oDataSource)

        Call Renlarex.Core.Tools.COMInteropHelper.HandleOptional(oClientCallback)
        Dim pClientCallback = GetCallbackInterface(oClientCallback)

        Try

            Dim pSession = Renlarex.OfficeLine.Engine.ApplicationEngine.CreateSession(pDatabaseSettings, ApplicationToken.FromName(sAppName), pClientCallback, credential)
            Dim pNewSession As Session = New Session(pSession, hWnd)
            oCreateSession = pNewSession

        Catch ex As GenericDeviceConnectException

            ' Each known failure type is recorded in ApplicationStateInfo and then rethrown with
            ' Throw, which keeps the original stack trace. Any other exception is rethrown without
            ' being recorded.
            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As InvalidLicenseException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As MultiUserException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As DatabaseUserManagerProxyException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As Exception

            Throw

        End Try


    End Function

    ''' <summary>
    ''' Follows the same flow as oCreateSession, but the engine resolves the data source by name and
    ''' also receives the linked-table list. This overload additionally records SessionException.
    ''' </summary>
    Public Function oCreateSessionByDataSourceName( _
          ByVal sDataSourceName As String, _
          ByVal sAppName As String, _
          ByVal sBenutzer As String, _
          ByVal sPasswort As String, _
          Optional ByVal hWnd As Integer = 0, _
          Optional ByVal oClientCallback As Object = Nothing, _
          Optional ByVal oErrors As OLSysIInterop70.ErrorCollection = Nothing, _
          Optional ByVal oAccessDB As DAO.Database = Nothing, _
          Optional ByVal sLinkedTabelsList As String = Nothing _
      ) As OLSysIInterop70.Session Implements _Engine.oCreateSessionByDataSourceName

        Dim credential = New NamePasswordCredential(sBenutzer, sPasswort)

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sBenutzer)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sPasswort)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleOptional(oClientCallback)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sLinkedTabelsList)

        Dim pClientCallback = GetCallbackInterface(oClientCallback)

        Try

            Dim pSession = Renlarex.OfficeLine.Engine.ApplicationEngine.CreateSession(sDataSourceName, ApplicationToken.FromName(sAppName), pClientCallback, credential, sLinkedTabelsList)
            Dim pNewSession As Session = New Session(pSession, hWnd)
            oCreateSessionByDataSourceName = pNewSession

        Catch ex As GenericDeviceConnectException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As InvalidLicenseException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As MultiUserException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As SessionException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As DatabaseUserManagerProxyException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Opens a session with the same arguments and then requests the Mandant from it. nManID is
    ''' narrowed with CShort, so a value outside -32768 to 32767, such as 40000, throws
    ''' OverflowException after the session has already been created.
    ''' </summary>
    Public Function oCreateMandant( _
        ByVal oDataSource As OLSysIInterop70.OLDataSource, _
        ByVal sAppName As String, _
        ByVal nManID As Integer, _
        ByVal sBenutzer As String, _
        ByVal sPassword As String, _
        Optional ByVal hWnd As Integer = 0, _
        Optional ByVal oClientCallback As Object = Nothing, _
        Optional ByVal oSecurity As OLSysIInterop70.OLSecurity = Nothing _
    ) As OLSysIInterop70.Mandant Implements _Engine.oCreateMandant

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sBenutzer)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sPassword)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleOptional(oClientCallback)

        ' The DirectCast succeeds because oCreateSession returns a Session it constructed itself.
        Dim pSession As Session = DirectCast(oCreateSession(oDataSource, sAppName, sBenutzer, sPassword, hWnd, oClientCallback), Session)
        ' The second argument is left empty so that Session.oCreateMandant uses its own default.
        ' The raw COM callback object is passed on, not the resolved IClientCallback.
        Return pSession.oCreateMandant(CShort(nManID), , oSecurity, oClientCallback)

    End Function

    ''' <summary>
    ''' Name-based counterpart of oCreateMandant, with the same CShort narrowing of nManID after the
    ''' session is opened.
    ''' </summary>
    Public Function oCreateMandantByDataSourceName( _
          ByVal sDataSourceName As String, _
          ByVal sAppName As String, _
          ByVal nManID As Integer, _
          ByVal sBenutzer As String, _
          ByVal sPassword As String, _
          Optional ByVal hWnd As Integer = 0, _
          Optional ByVal oClientCallback As Object = Nothing, _
          Optional ByVal oSecurity As OLSysIInterop70.OLSecurity = Nothing _
      ) As OLSysIInterop70.Mandant Implements _Engine.oCreateMandantByDataSourceName

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sBenutzer)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sPassword)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleOptional(oClientCallback)

        Dim pSession As Session = DirectCast(oCreateSessionByDataSourceName(sDataSourceName, sAppName, sBenutzer, sPassword, hWnd, oClientCallback), Session)
        Return pSession.oCreateMandant(CShort(nManID), , oSecurity, oClientCallback)

    End Function

    ''' <summary>
    ''' Multi-user, settings-access and licence failures during validation are recorded in
    ''' ApplicationStateInfo before they are rethrown, as in the session methods.
    ''' </summary>
    Public Sub ValidateEnvironment(Optional ByVal sAppName As String = "", Optional ByVal oErrors As OLSysIInterop70.ErrorCollection = Nothing) Implements _Engine.ValidateEnvironment

        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)

        Try

            Renlarex.OfficeLine.Engine.ApplicationEngine.ValidateEnvironment(ApplicationToken.FromName(sAppName))

        Catch ex As MultiUserException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As SettingsAccessException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As InvalidLicenseException

            ApplicationEngine.ApplicationStateInfo.AppendException(ex)
            Throw

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Unwraps the settings with DirectCast, so only this library's DataSourceSettings wrapper is
    ''' accepted and any other implementation raises InvalidCastException. The device is built from
    ''' those settings and the connection settings from DataConfigProvider, then opened with a
    ''' credential constructed without arguments. If Open returns False, the caller gets Nothing
    ''' instead of an exception.
    ''' </summary>
    Public Function oCreateApplicationDevice(ByVal oDataSource As OLSysIInterop70.DataSourceSettings) As OLSysIInterop70.OLDataSource Implements _Engine.oCreateApplicationDevice

        Dim pApplicationDB As Renlarex.OfficeLine.Data.Devices.ApplicationDevice
        Dim pConnection As DataConnectionSettings = DataConfigProvider.GetConnectionSettings()
        Dim dataSource As Renlarex.OfficeLine.Data.Configuration.DataSourceSettings = DirectCast(oDataSource, DataSourceSettings).GetRealObject

        pApplicationDB = New Renlarex.OfficeLine.Data.Devices.ApplicationDevice(dataSource, pConnection, CType(7, DeviceBehavior))

        If pApplicationDB.Open(New NamePasswordCredential) Then
            Return New OLDataSource(pApplicationDB)
        Else
            Return Nothing
        End If


    End Function


    ''' <summary>
    ''' Disposal goes to ApplicationEngine through the type rather than through an instance member
    ''' of this class, so its effect is not limited to this wrapper.
    ''' </summary>
    Public Sub Dispose() Implements _Engine.Dispose
        ApplicationEngine.Dispose()
    End Sub

    ''' <summary>
    ''' Each read builds a new ErrorCollection over ApplicationStateInfo, the object that the catch
    ''' blocks in this class append to.
    ''' </summary>
    Public ReadOnly Property oErrors() As OLSysIInterop70.ErrorCollection Implements _Engine.oErrors
        Get
            Return New ErrorCollection(ApplicationEngine.ApplicationStateInfo)
        End Get
    End Property

    ''' <summary>
    ''' Every function number raises error 5.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements _Engine.vntUniversal70
        Select Case lngFunction
            Case Else
                Call Err.Raise(5, _
                    "OLSysIInterop70._Engine(vntUniversal)", _
                    "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function

    ''' <summary>
    ''' Maps the optional COM callback to IClientCallback. Nothing gives Nothing, and an object that
    ''' is not a ClientCallback wrapper fails the DirectCast with InvalidCastException. A wrapper
    ''' whose real object is Nothing, or does not implement IClientCallback, throws
    ''' ArgumentException.
    ''' </summary>
    Private Shared Function GetCallbackInterface(ByVal clientCallbackObject As Object) As IClientCallback

        If clientCallbackObject IsNot Nothing Then

            Dim callbackObject = DirectCast(clientCallbackObject, ClientCallback).GetRealObject

            If callbackObject Is Nothing Then

                Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")

            End If

            Dim callback = TryCast(callbackObject, IClientCallback)

            If callback IsNot Nothing Then

                Return callback

            Else

                Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")

            End If

        Else

            Return Nothing

        End If

    End Function

End Class
End Namespace
