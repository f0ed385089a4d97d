' COM entry point that creates sessions and Mandant objects, checks the environment and builds
' data source devices on top of the shared ApplicationEngine. Session creation builds a credential
' and passes the string arguments through COMInteropHelper. It then resolves the optional client
' callback to IClientCallback, asks ApplicationEngine for an engine session and wraps that session
' together with the window handle. Selected exception types are appended to
' ApplicationEngine.ApplicationStateInfo before they are rethrown, and oErrors reads them from
' there. The Mandant methods first open a session through the matching session method and then ask
' that session for the Mandant.
Imports System.Runtime.InteropServices
Imports Renlarex.Core
Imports Renlarex.Core.MultiUser
Imports Renlarex.Core.Settings
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Internal
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Licensing.OfficeLine
Imports EngineSession = Renlarex.OfficeLine.Engine.Session
Imports ConfigDataSourceSettings = Renlarex.OfficeLine.Data.Configuration.DataSourceSettings

Namespace Interop71
    <ClassInterface(ClassInterfaceType.None)>
<Guid("6add0165-0f71-47cb-84a4-4c3c7c5173d2")>
<ComDefaultInterface(GetType(OLSysIInterop71._Engine))>
<ProgId("OLSysIInterop71.Engine")>
Public Class Engine
        Implements OLSysIInterop71.Engine

        Public Overloads Function oCreateSession(ByVal oDataSource As OLSysIInterop71.OLDataSource, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As OLSysIInterop71.ErrorCollection = Nothing) As OLSysIInterop71.Session Implements OLSysIInterop71._Engine.oCreateSession
            Dim sessionCred As NamePasswordCredential = New NamePasswordCredential(sBenutzer, sPasswort)

            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sBenutzer)
            COMInteropHelper.HandleString(sPasswort)

            ' Turns the COM data source into engine configuration settings, which CreateSession
            ' takes in place of a data source name.
            Dim sett As ConfigDataSourceSettings = OLDataSource.CreateSettings(oDataSource)
            COMInteropHelper.HandleOptional(oClientCallback)
            ' Runs before the Try, so an invalid callback object fails with an exception that is
            ' never appended to ApplicationStateInfo.
            Dim callbackInt As IClientCallback = GetCallbackInterface(oClientCallback)

            Try
                Dim realSession As EngineSession = ApplicationEngine.CreateSession(sett, ApplicationToken.FromName(sAppName), callbackInt, sessionCred)

                ' When hWnd is omitted it is 0, the default of Integer; the handle goes to the
                ' wrapper, not to the engine session.
                Dim newSession As Session = New Session(realSession, hWnd)
                Return newSession
            Catch ex As GenericDeviceConnectException
                ' Appending the exception before rethrowing lets oErrors report it later while the
                ' caller still receives it; Throw keeps the original stack trace.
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
                ' Exceptions of other types are rethrown without being recorded, so they never
                ' appear in oErrors.
                Throw
            End Try

        End Function


        Public Overloads Function oCreateSessionByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal sBenutzer As String, ByVal sPasswort As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oErrors As OLSysIInterop71.ErrorCollection = Nothing, Optional ByVal oAccessDB As DAO.Database = Nothing, Optional ByVal sLinkedTabelsList As String = Nothing) As OLSysIInterop71.Session Implements OLSysIInterop71._Engine.oCreateSessionByDataSourceName

            Dim sessionCred As NamePasswordCredential = New NamePasswordCredential(sBenutzer, sPasswort)

            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sBenutzer)
            COMInteropHelper.HandleString(sPasswort)
            COMInteropHelper.HandleOptional(oClientCallback)
            COMInteropHelper.HandleString(sLinkedTabelsList)

            Dim callbackInt As IClientCallback = GetCallbackInterface(oClientCallback)

            Try

                ' Unlike oCreateSession, this path names the data source by string and also passes
                ' the linked tables list to the engine.
                Dim realSession As EngineSession = ApplicationEngine.CreateSession(sDataSourceName, ApplicationToken.FromName(sAppName), callbackInt, sessionCred, sLinkedTabelsList)

                Dim newSession As Session = New Session(realSession, hWnd)
                Return newSession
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
                ' SessionException is recorded only on this path; in oCreateSession it falls to
                ' the catch-all and is rethrown unrecorded.
                ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As DatabaseUserManagerProxyException
                ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function oCreateMandant(ByVal oDataSource As OLSysIInterop71.OLDataSource, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSysIInterop71.OLSecurity = Nothing) As OLSysIInterop71.Mandant Implements OLSysIInterop71._Engine.oCreateMandant
            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sBenutzer)
            COMInteropHelper.HandleString(sPassword)
            COMInteropHelper.HandleOptional(oClientCallback)

            ' DirectCast succeeds because oCreateSession returns the Session class of this
            ' namespace; the session is opened without an oErrors argument.
            Dim olSession As Session = DirectCast(oCreateSession(oDataSource, sAppName, sBenutzer, sPassword, hWnd, oClientCallback), Session)
            ' nManID is an Integer, but the session takes a Short, so CShort throws
            ' OverflowException outside -32768 to 32767; for example, 40000 fails after the
            ' session already exists.
            Return olSession.oCreateMandant(CShort(nManID), False, oSecurity, oClientCallback)
        End Function

        Public Function oCreateMandantByDataSourceName(ByVal sDataSourceName As String, ByVal sAppName As String, ByVal nManID As Integer, ByVal sBenutzer As String, ByVal sPassword As String, Optional ByVal hWnd As Integer = Nothing, Optional ByVal oClientCallback As Object = Nothing, Optional ByVal oSecurity As OLSysIInterop71.OLSecurity = Nothing) As OLSysIInterop71.Mandant Implements OLSysIInterop71._Engine.oCreateMandantByDataSourceName
            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sBenutzer)
            COMInteropHelper.HandleString(sPassword)
            COMInteropHelper.HandleOptional(oClientCallback)

            Dim olSession As Session = DirectCast(oCreateSessionByDataSourceName(sDataSourceName, sAppName, sBenutzer, sPassword, hWnd, oClientCallback), Session)
            ' Same narrowing of nManID as in oCreateMandant, applied to a session opened by data
            ' source name.
            Return olSession.oCreateMandant(CShort(nManID), False, oSecurity, oClientCallback)
        End Function

        Public Sub ValidateEnvironment(Optional ByVal sAppName As String = "", Optional ByVal oErrors As OLSysIInterop71.ErrorCollection = Nothing) Implements OLSysIInterop71._Engine.ValidateEnvironment
            COMInteropHelper.HandleString(sAppName)

            Try
                ' Only multi-user, settings-access and license failures are recorded here; any
                ' other failure propagates unrecorded.
                ApplicationEngine.ValidateEnvironment(ApplicationToken.FromName(sAppName))

            Catch mEx As MultiUserException
                ApplicationEngine.ApplicationStateInfo.AppendException(mEx)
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


        Public Function oCreateApplicationDevice(ByVal oDataSource As OLSysIInterop71.DataSourceSettings) As OLSysIInterop71.OLDataSource Implements OLSysIInterop71._Engine.oCreateApplicationDevice
            ' The connection settings come from DataConfigProvider, while the data source settings
            ' come from the COM argument.
            Dim conSett As DataConnectionSettings = DataConfigProvider.GetConnectionSettings()
            ' The COM argument must be this assembly's DataSourceSettings wrapper; any other
            ' implementation fails the CType with InvalidCastException.
            Dim sett As ConfigDataSourceSettings = CType(oDataSource, DataSourceSettings).GetRealObject

            Dim dev As ApplicationDevice = New ApplicationDevice(sett, conSett, CType(7, DeviceBehavior))

            ' The device is opened with an empty NamePasswordCredential; when Open returns False
            ' the method returns Nothing instead of throwing, so callers must check the result.
            If dev.Open(New NamePasswordCredential) Then
                Return New OLDataSource(dev)
            End If
            Return Nothing
        End Function

        Public Sub Dispose() Implements OLSysIInterop71._Engine.Dispose
            ' ApplicationEngine is used without an instance, so this disposes state that every
            ' Engine wrapper depends on, not state held by this object.
            ApplicationEngine.Dispose()
        End Sub


        Public ReadOnly Property oErrors As OLSysIInterop71.ErrorCollection Implements OLSysIInterop71._Engine.oErrors
            Get
                ' A new ErrorCollection is built on each read, over the same ApplicationStateInfo
                ' that the methods above append to.
                Return New ErrorCollection(ApplicationEngine.ApplicationStateInfo)
            End Get
        End Property

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._Engine.vntUniversal71
            ' Only Case Else exists, so every function code raises error 5.
            Select Case lFunction
                Case Else
                    Err.Raise(Number:=5, Source:="OLSysIInterop71._Engine(vntUniversal)", Description:="Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function

        ''' <summary>
        ''' Nothing yields Nothing, meaning no callback. Any other object must be a ClientCallback
        ''' wrapper, or CType throws InvalidCastException. Its real object must be non-Nothing and
        ''' implement IClientCallback; otherwise ArgumentException is thrown.
        ''' </summary>
        Private Shared Function GetCallbackInterface(ByVal clientCallbackObject As Object) As IClientCallback

            If clientCallbackObject IsNot Nothing Then
                Dim realObj As Object

                realObj = CType(clientCallbackObject, ClientCallback).GetRealObject
                If realObj Is Nothing Then
                    Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")
                End If

                Dim callbackInt As IClientCallback
                callbackInt = TryCast(realObj, IClientCallback)
                If callbackInt Is Nothing Then
                    Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")
                End If

                Return callbackInt
            Else
                Return Nothing
            End If

        End Function

    End Class
End Namespace
