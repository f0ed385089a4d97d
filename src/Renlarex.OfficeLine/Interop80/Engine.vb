Imports Renlarex.Core
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Licensing.OfficeLine
Imports EngineV400 = Renlarex.OfficeLine.Engine

Namespace Interop80

    ''' <summary>
    ''' COM-visible engine entry point. With ClassInterfaceType.None, COM clients see only the
    ''' members of the _Engine default interface. Public members that do not implement it, such as
    ''' the ByDataSourceName methods, are reachable from COM only through vntUniversal80.
    ''' </summary>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._Engine)), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
    System.Runtime.InteropServices.Guid("37eddaf6-2c88-4fab-b61e-e13004742616"), System.Runtime.InteropServices.ProgId("OLSysIInterop80.Engine")> _
    Public Class Engine
        Implements OLSysIInterop80.Engine


        ''' <summary>
        ''' Creates a new <see cref="Session"/> for the given datasource.
        ''' </summary>
        ''' <param name="oDataSource">The datasource to open.</param>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/></param>
        ''' <param name="sBenutzer">The username to open the session with.</param>
        ''' <param name="sPasswort">The passwords.</param>
        ''' <returns>A new <see cref="Session"/> instance.</returns>
        ''' <remarks>Obsolete, use <see cref="Engine.oCreateSessionByDataSourceName"/> for new code.</remarks>
        Public Function oCreateSession( _
            ByVal oDataSource As OLSysIInterop80.OLDataSource, _
            ByVal sAppName As String, _
            ByVal sBenutzer As String, _
            ByVal sPasswort As String, _
            Optional ByVal hWnd As Integer = 0, _
            Optional ByVal oClientCallback As Object = Nothing, _
            Optional ByVal oErrors As OLSysIInterop80.ErrorCollection = Nothing) As OLSysIInterop80.Session Implements OLSysIInterop80._Engine.oCreateSession
            '*************************************************************
            'Abstract:      Creates a new session (e.g. for an external
            '               OLE client by using an instance of header
            '		-class OLEngine-
            'Params:	    oDataSource    -> [Optional] DataBase to open
            '			sAppName       -> App-Name (used for Pros)
            '			vntUserName    -> Username
            '           vntPassword    -> User's password
            '           hWnd           -> The client window handle
            '           vntCallback    -> A client callback object
            '           oErrors        -> A collection for errors
            'Return:	oNewSession    -> The new session
            'Exceptions:    MultiUserException
            '               InvalidLicenseException
            '               DatabaseUserManagerProxyException

            Dim oSession As Session
            ' creds is built from the user name and password as received, before HandleString runs
            ' on them. Whatever HandleString does to those variables afterwards does not reach the
            ' credential.
            Dim creds As New NamePasswordCredential(sBenutzer, sPasswort)

            Call COMInteropHelper.HandleString(sAppName)
            Call COMInteropHelper.HandleString(sBenutzer)
            Call COMInteropHelper.HandleString(sPasswort)

            ' CreateSettings runs before the Try, so a failure while converting the data source
            ' propagates without being recorded in ApplicationStateInfo.
            Dim realSettings As Data.Configuration.DataSourceSettings = OLDataSource.CreateSettings(oDataSource)
            Call COMInteropHelper.HandleOptional(oClientCallback)
            ' This also runs outside the Try. An invalid callback object raises ArgumentException
            ' or InvalidCastException to the caller without being recorded.
            Dim callback As IClientCallback = GetCallbackInterface(oClientCallback)

            Try
                ' Sessions are created on the shared ApplicationEngine, not on this instance. The
                ' application name is turned into an ApplicationToken first.
                Dim realSession As EngineV400.Session = EngineV400.ApplicationEngine.CreateSession(realSettings, ApplicationToken.FromName(sAppName), callback, creds)
                ' hWnd is 0 when the caller omits it, and is handed to the wrapper together with
                ' the engine session.
                oSession = New Session(realSession, hWnd)

                Return oSession
            Catch ex As GenericDeviceConnectException
                ' Connection, license, multi-user and user-manager failures are appended to
                ' ApplicationStateInfo so they show up in the oErrors property. Each is then
                ' rethrown unchanged with its stack trace.
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As InvalidLicenseException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Renlarex.Core.MultiUser.MultiUserException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Internal.DatabaseUserManagerProxyException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Creates a new <see cref="Session"/> for the given datasource.
        ''' </summary>
        ''' <param name="sDataSourceName">The datasource to open.</param>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/></param>
        ''' <param name="sBenutzer">The username to open the session with.</param>
        ''' <param name="sPasswort">The passwords.</param>
        ''' <returns>A new <see cref="Session"/> instance.</returns>
        ''' <remarks>
        ''' <para>New version for datasource selection using electron.</para>
        ''' <para>You must not use this new function in COM compatibility code, otherwise OfficeLine is not working outside of the IDE.</para>
        ''' </remarks>
        Public Function oCreateSessionByDataSourceName( _
            ByVal sDataSourceName As String, _
            ByVal sAppName As String, _
            ByVal sBenutzer As String, _
            ByVal sPasswort As String, _
            Optional ByVal hWnd As Integer = 0, _
            Optional ByVal oClientCallback As Object = Nothing, _
            Optional ByVal oErrors As OLSysIInterop80.ErrorCollection = Nothing, _
            Optional ByVal oAccessDB As DAO.Database = Nothing, _
            Optional ByVal sLinkedTablesList As String = Nothing) As OLSysIInterop80.Session

            ' Forwards to the overload that takes a service key. oErrors and oAccessDB are not
            ' passed on, and the service key is always the empty string. The String arguments in
            ' the last two positions do not fit ErrorCollection or DAO.Database, so this call
            ' resolves to the other overload and does not recurse.
            Return oCreateSessionByDataSourceName(sDataSourceName, sAppName, sBenutzer, sPasswort, hWnd, oClientCallback, sLinkedTablesList, "")
        End Function

        ''' <summary>
        ''' Creates a new <see cref="Session"/> for the given datasource.
        ''' </summary>
        ''' <param name="sDataSourceName">The datasource to open.</param>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/></param>
        ''' <param name="sBenutzer">The username to open the session with.</param>
        ''' <param name="sPasswort">The passwords.</param>
        ''' <returns>A new <see cref="Session"/> instance.</returns>
        ''' <remarks>
        ''' <para>New version for datasource selection using electron.</para>
        ''' <para>You must not use this new function in COM compatibility code, otherwise OfficeLine is not working outside of the IDE.</para>
        ''' </remarks>
        Public Function oCreateSessionByDataSourceName( _
            ByVal sDataSourceName As String, _
            ByVal sAppName As String, _
            ByVal sBenutzer As String, _
            ByVal sPasswort As String, _
            Optional ByVal hWnd As Integer = 0, _
            Optional ByVal oClientCallback As Object = Nothing, _
            Optional ByVal sLinkedTablesList As String = Nothing, _
            Optional ByVal sServiceKey As String = Nothing) As OLSysIInterop80.Session

            ' Unlike oCreateSession, the data source is identified by name. The name, the
            ' linked-tables list and the service key go straight to the engine, and the name
            ' itself is not passed through HandleString.
            Dim oSession As Session
            Dim creds As New NamePasswordCredential(sBenutzer, sPasswort)

            Call COMInteropHelper.HandleString(sAppName)
            Call COMInteropHelper.HandleString(sBenutzer)
            Call COMInteropHelper.HandleString(sPasswort)
            Call COMInteropHelper.HandleOptional(oClientCallback)
            Call COMInteropHelper.HandleString(sLinkedTablesList)
            Call COMInteropHelper.HandleString(sServiceKey)

            Dim callback As IClientCallback = GetCallbackInterface(oClientCallback)

            Try
                ' Same recording rule as oCreateSession, plus SessionException, which only this
                ' variant records.
                Dim realSession As EngineV400.Session = EngineV400.ApplicationEngine.CreateSession(sDataSourceName, ApplicationToken.FromName(sAppName), callback, creds, sLinkedTablesList, sServiceKey)
                oSession = New Session(realSession, hWnd)

                Return oSession
            Catch ex As GenericDeviceConnectException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As InvalidLicenseException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Renlarex.Core.MultiUser.MultiUserException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As EngineV400.SessionException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Internal.DatabaseUserManagerProxyException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Special derivation of oCreateSession() that creates a <see cref="Session"/> instance and logs on a <see cref="Mandant"/>
        ''' with the passed arguments.
        ''' </summary>
        ''' <param name="oDataSource">The datasource to open.</param>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/></param>
        ''' <param name="nManId">The mandant nr. to open.</param>
        ''' <param name="sBenutzer">The username to open the session with.</param>
        ''' <param name="sPassword">The passwords.</param>
        ''' <returns>A new <see cref="Mandant"/> instance which has been initiated /  opened.</returns>
        ''' <remarks>Obsolete, use <see cref="Engine.oCreateMandantByDataSourceName"/> for new code.</remarks>
        Public Function oCreateMandant( _
            ByVal oDataSource As OLSysIInterop80.OLDataSource, _
            ByVal sAppName As String, _
            ByVal nManID As Integer, _
            ByVal sBenutzer As String, _
            ByVal sPassword As String, _
            Optional ByVal hWnd As Integer = 0, _
            Optional ByVal oClientCallback As Object = Nothing, _
            Optional ByVal oSecurity As OLSysIInterop80.OLSecurity = Nothing) As OLSysIInterop80.Mandant Implements OLSysIInterop80._Engine.oCreateMandant

            Call COMInteropHelper.HandleString(sAppName)
            Call COMInteropHelper.HandleString(sBenutzer)
            Call COMInteropHelper.HandleString(sPassword)
            Call COMInteropHelper.HandleOptional(oClientCallback)

            ' oCreateSession records its own connection and license failures. An exception from
            ' the mandant logon below is not recorded by this method.
            Dim oSession As Session = oCreateSession(oDataSource, sAppName, sBenutzer, sPassword, hWnd, oClientCallback)

            ' The raw callback object is forwarded to the session, not the IClientCallback
            ' resolved from it.
            Return oSession.oCreateMandant(nManID, False, oSecurity, oClientCallback)
        End Function


        ''' <summary>
        ''' Special derivation of oCreateSessionByDataSourceName() that creates a <see cref="Session"/> instance and logs on a <see cref="Mandant"/>
        ''' with the passed arguments.
        ''' </summary>
        ''' <param name="sDataSourceName">The datasource to open.</param>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/></param>
        ''' <param name="nManId">The mandant nr. to open.</param>
        ''' <param name="sBenutzer">The username to open the session with.</param>
        ''' <param name="sPassword">The passwords.</param>
        ''' <returns>A new <see cref="Mandant"/> instance which has been initiated /  opened.</returns>
        ''' <remarks>
        ''' <para>New version for datasource selection using electron.</para>
        ''' <para>You must not use this new function in COM compatibility code, otherwise OfficeLine is not working outside of the IDE.</para>
        ''' </remarks>
        Public Function oCreateMandantByDataSourceName( _
            ByVal sDataSourceName As String, _
            ByVal sAppName As String, _
            ByVal nManID As Integer, _
            ByVal sBenutzer As String, _
            ByVal sPassword As String, _
            Optional ByVal hWnd As Integer = 0, _
            Optional ByVal oClientCallback As Object = Nothing, _
            Optional ByVal oSecurity As OLSysIInterop80.OLSecurity = Nothing) As OLSysIInterop80.Mandant

            Call COMInteropHelper.HandleString(sAppName)
            Call COMInteropHelper.HandleString(sBenutzer)
            Call COMInteropHelper.HandleString(sPassword)
            Call COMInteropHelper.HandleOptional(oClientCallback)

            ' Same sequence as oCreateMandant, but the session is opened by data source name.
            Dim oSession As Session = oCreateSessionByDataSourceName(sDataSourceName, sAppName, sBenutzer, sPassword, hWnd, oClientCallback, sServiceKey:=Nothing)

            Return oSession.oCreateMandant(nManID, False, oSecurity, oClientCallback)
        End Function


        ''' <summary>
        ''' Validates whether the current environment is properly setup for opening a session
        ''' by interacting with the registry / license providers and other neuralgic points.
        ''' </summary>
        ''' <param name="sAppName">The Application name used for the <see cref="ApplicationToken"/>, or null if not interested in the concrete application.</param>
        ''' <exception cref="Renlarex.Core.MultiUser.MultiUserException">
        ''' Thrown if an arror in the connectivitymodel / in the files has occured.
        ''' </exception>
        ''' <exception cref="Renlarex.Core.Settings.SettingsAccessException">
        ''' Thrown if the connection <i>settings</i> are corrupt (errors on the connection level).
        ''' </exception>
        ''' <exception cref="Renlarex.Licensing.OfficeLine.InvalidLicenseException">
        ''' Thrown if the license information is invalid / the appropriate license could not be found.
        ''' </exception>
        Public Sub ValidateEnvironment( _
            Optional ByVal sAppName As String = "", _
            Optional ByVal oErrors As OLSysIInterop80.ErrorCollection = Nothing) Implements OLSysIInterop80._Engine.ValidateEnvironment

            Call COMInteropHelper.HandleString(sAppName)

            Try
                EngineV400.ApplicationEngine.ValidateEnvironment(ApplicationToken.FromName(sAppName))
            Catch ex As Renlarex.Core.MultiUser.MultiUserException
                ' Recorded, then rethrown, as in the session methods. Exceptions of other types
                ' pass through unrecorded.
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Renlarex.Core.Settings.SettingsAccessException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch ex As Licensing.OfficeLine.InvalidLicenseException
                EngineV400.ApplicationEngine.ApplicationStateInfo.AppendException(ex)
                Throw
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Creates a new Application <see cref="OLDataSource">datasource device</see> using the given connection splitting up into its parts and the recognized connection settings.
        ''' </summary>
        ''' <param name="oDataSource">The datasource type that should be associated with the device used to open the datasource. ODBC/JET are essentially the same</param>
        ''' <returns>The newly opened <see cref="OLDataSource">datasource device</see>.</returns>
        ''' <remarks>Special notice: This is intended for ODBC struture analysation purposes, no other operations are valid on the returned object. Use <see cref="Engine.oCreateSession"/> otherwise.</remarks>
        Public Function oCreateApplicationDevice(ByVal oDataSource As OLSysIInterop80.DataSourceSettings) As OLSysIInterop80.OLDataSource Implements OLSysIInterop80._Engine.oCreateApplicationDevice
            ' Connection settings come from the global DataConfigProvider, not from the argument.
            ' oDataSource must be this assembly's DataSourceSettings wrapper; any other
            ' implementation of the COM interface fails the DirectCast below with
            ' InvalidCastException.
            Dim fConnect As Data.Configuration.DataConnectionSettings = Data.Configuration.DataConfigProvider.GetConnectionSettings()

            ' Get DataSource properties:
            Dim oRealDS As Data.Configuration.DataSourceSettings = DirectCast(oDataSource, DataSourceSettings).GetRealObject

            ' Open ApplicationDevice:
            Dim device As New Renlarex.OfficeLine.Data.Devices.ApplicationDevice( _
                oRealDS, _
                fConnect, _
                DeviceBehavior.Client)
            ' The device is opened with an empty credential. A failed Open returns Nothing rather
            ' than throwing, so callers must test the result.
            If device.Open(New NamePasswordCredential()) Then
                Return New OLDataSource(device)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Cleans all resources internally associated with the engine.
        ''' </summary>
        Public Sub Dispose() Implements OLSysIInterop80._Engine.Dispose
            ' ApplicationEngine is reached through the namespace alias, so this disposes state
            ' shared by every Engine object in the process, not state belonging to this instance.
            EngineV400.ApplicationEngine.Dispose()
        End Sub

        ''' <summary>
        ''' Returns the application state info, which contains
        ''' a collection of possible error objects.
        ''' </summary>
        Public ReadOnly Property oErrors() As OLSysIInterop80.ErrorCollection Implements OLSysIInterop80._Engine.oErrors
            Get
                ' Each read builds a new ErrorCollection over ApplicationStateInfo, which is where
                ' the catch blocks above append exceptions.
                Return New ErrorCollection(EngineV400.ApplicationEngine.ApplicationStateInfo)
            End Get
        End Property

        ''' <summary>
        ''' Late-bound dispatcher that gives COM clients the members missing from _Engine. Function
        ''' 1 reads vntParams by absolute index 0 to 9, so the array must cover those indices. Slots
        ''' 6 and 7 are ignored; slot 8 is the linked-tables list and slot 9 the service key.
        ''' </summary>
        Public Function vntUniversal80( _
            ByVal lFunction As Integer, _
            ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._Engine.vntUniversal80
            ' 1 - oCreateSessionByDataSourceName(sDataSourceName, sAppName, sUserName, sPassword, hWnd, oClientCallback, sLinkedTablesList, sServiceKey)

            Select Case lFunction
                ' CInt turns an empty slot 4 into 0, the same hWnd as the optional default.
                Case 1
                    Return oCreateSessionByDataSourceName(CStr(vntParams.GetValue(0)), CStr(vntParams.GetValue(1)), CStr(vntParams.GetValue(2)), CStr(vntParams.GetValue(3)), CInt(vntParams.GetValue(4)), vntParams.GetValue(5), CStr(vntParams.GetValue(8)), CStr(vntParams.GetValue(9)))
                ' Error 5 is the VB runtime's invalid procedure call error. Err.Raise throws, so
                ' an unknown function number never returns a value.
                Case Else
                    '************************************
                    ' Unknown Function Call:
                    '************************************
                    Err.Raise(5, "OLSysIInterop80._Engine(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function


        ''' <summary>
        ''' Returns Nothing when no callback was given. Any other argument must be this assembly's
        ''' ClientCallback wrapper, or DirectCast throws InvalidCastException. A wrapper whose real
        ''' object is Nothing raises ArgumentException.
        ''' </summary>
        Private Shared Function GetCallbackInterface( _
            ByVal clientCallbackObject As Object) As [Shared].IClientCallback

            If Not (clientCallbackObject Is Nothing) Then

                Dim result As [Shared].IClientCallback
                Dim realClientCallback As Object = DirectCast(clientCallbackObject, ClientCallback).GetRealObject

                If (realClientCallback Is Nothing) Then
                    Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")
                End If

                ' TryCast yields Nothing instead of throwing, and the check below turns that into
                ' the same ArgumentException.
                result = TryCast(realClientCallback, [Shared].IClientCallback)

                If Not (result Is Nothing) Then
                    Return result
                End If

                Throw New ArgumentException("Invalid Callback Object", "clientCallbackObject")
            End If
            Return Nothing
        End Function
    End Class
End Namespace
