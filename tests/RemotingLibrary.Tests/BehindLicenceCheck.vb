Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Renlarex.Core.Tools
Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.MultiUser.OfficeLine
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Ressourcenliste
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.Customizing
Imports Renlarex.Settings.OfficeLine

''' <summary>
''' For tests that begin where the licence check ends: opens what a login opens after its licence
''' lines, running the engine's own code in the order ApplicationEngine.CreateSession,
''' Session.InternalOpen, Session.CreateMandant and Mandant.InternalOpen run it, and leaving out only
''' the licence lines (the licence language and subscription checks, the licence's validity, code
''' security, named users, the country licence and the metadata licence). Where the connectors take
''' the credentials of the protection code, which this tree can't supply, the test login is handed
''' instead; where the multi-user contexts take the licence's seat count, one station is asked for
''' (the multi-user service still counts it). No class of the main code is changed for it.
''' </summary>
Friend Module BehindLicenceCheck

    Private Const Instance As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' The Session (devices on the data source of the registry file, the Benutzer) and its Mandant,
    ''' as sageOLLoginHandler.Login opens them with ApplicationToken.System.
    ''' </summary>
    Friend Function OpenMandant(dataSourceName As String, userName As String, password As String, mandantId As Short) As Mandant
        Dim credential As New NamePasswordCredential(userName, password)
        Dim testLogin As New NamePasswordCredential(userName, password)
        Dim token As ApplicationToken = ApplicationToken.System

        ' new Session(engine, token, Nothing, SessionBehavior.Client, ""), less its licence lines
        Dim session = CType(FormatterServices.GetUninitializedObject(GetType(Session)), Session)
        SetField(session, "_applicationStateInfo", New ApplicationStateInfo())
        MultiUserSession.ValidateServerConnection(CommonConstants.MinMultiUserServiceServerVersion)
        SetField(session, "_id", Guid.NewGuid())
        SetField(session, "_sessionBehavior", SessionBehavior.Client)
        Dim engine As Object = GetType(ApplicationEngine).GetProperty("CurrentInstance", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        SetField(session, "_applicationEngine", engine)
        SetField(session, "_mandantManager", Activator.CreateInstance(GetType(Session).Assembly.GetType("Renlarex.OfficeLine.Engine.MandantManager"), session))
        SetField(session, "_linkedTablesList", "")
        SetField(session, "_applicationToken", token)
        Dim devices As New DeviceManager(token, Nothing, SessionBehavior.Client)
        SetField(session, "_deviceManager", devices)

        ' Session.Open(name, credential) → InternalOpen
        Dim settings = MainDevice.GetDataSourceSettings(dataSourceName)
        ConfigurationService.ValidateSettings()
        MultiUserSession.ValidateServerConnection(CommonConstants.MinMultiUserServiceServerVersion)
        ' The licence object the session holds, as the licence service gives it; its check is left out.
        SetField(session, "_license", LicenseService.LicenseInfo.GetLicense(token))
        SetField(session, "_secureCredential", New SecureCredential(credential))

        ' DeviceManager.Open: the main device as MainDevice.Create/Connect opens it, the global device
        ' as GlobalDevice.Create does, each with the test login where the protection code's credential goes.
        Dim behavior = CType(GetField(devices, "_deviceBehavior"), DeviceBehavior)
        Dim main As New MainDevice(settings, DataConfigProvider.GetConnectionSettings(), behavior) With {.LinkedTablesList = ""}
        GetType(GenericDevice).GetField("<UserName>k__BackingField", Instance).SetValue(main, credential.GetUserName())
        main.Open(New MainConnector(credential, testLogin))
        SetField(devices, "_linkedTablesList", "")
        SetField(devices, "_mainDevice", main)
        devices.DevicesCollection.Add(main)
        Dim globalSettings = DataConfigProvider.GetPublicDataSourceSettings("OLGlobal")
        Dim [global] As New GlobalDevice(globalSettings, DataConfigProvider.GetConnectionSettings(), behavior)
        [global].Open(New GlobalConnector(testLogin))
        SetField(devices, "_globalDevice", [global])
        devices.DevicesCollection.Add([global])

        SetField(session, "_benutzer", New Benutzer(credential.GetUserName(), devices.Main))
        DcmDefinitionManager.DefinitionCallback = New DcmManagementCallback With {
            .OnLoading = CType([Delegate].CreateDelegate(GetType(Func(Of DcmContainerMapper, Boolean)), session, "LoadDcmDefinitions"), Func(Of DcmContainerMapper, Boolean))}
        session.ApplicationStateInfo.Attach(CType(engine.ApplicationStateInfo, ApplicationStateInfo))
        SetField(session, "_isValid", True)

        ' Session.CreateMandant → MandantManager.CreateMandant → new Mandant, Mandant.InternalOpen
        Dim mandant = CType(Activator.CreateInstance(GetType(Mandant), Instance, Nothing, New Object() {session, mandantId}, CultureInfo.InvariantCulture), Mandant)
        ' Mandant.MultiUserOpen(False), its steps, with one station asked for: the licence's seat count is left out with
        ' the licence lines (the tree's licence counts 0), and the multi-user stand-in still counts the one station.
        SetField(mandant, "_isExclusive", False)
        Dim multiUser As New MultiUserSession(session.License, session.Benutzer.Name, CommonSettings.Version)
        SetField(mandant, "_multiUserSession", multiUser)
        OpenContext(multiUser, "_mainContext", "Main", "\\" & mandant.MainDevice.GUID, mandantId)
        OpenContext(multiUser, "_mainMandantIndependentContext", "MainMandantIndependent", "\\" & mandant.MainDevice.GUID, 32767)
        GetType(Mandant).GetMethod("AquireLocks", Instance).Invoke(mandant, Nothing)
        GetType(Mandant).GetMethod("SetNotifications", Instance).Invoke(mandant, Nothing)
        OpenContext(multiUser, "_globalContext", "Global", "\\OLGlobal", 0)
        SetField(mandant, "_objectFactory", New ObjectFactory(mandant.MainDevice, mandantId, session.Benutzer, mandant.ApplicationStateInfo,
                                                               session.License, mandant.MultiUserServiceMain, Nothing))
        If mandant.CountryId = 0 Then Throw New InvalidOperationException("Mandant " & mandantId & " does not exist.")
        Dim security As New OLSecurity()
        Dim storedTag As String = main.SourceConfiguration.Tag
        main.SourceConfiguration.Tag = Expression.SetParameter(storedTag, "CallingApp", token.Name)
        Dim created As Boolean = security.Create(main, mandant.GlobalDevice, Nothing, Nothing)
        main.SourceConfiguration.Tag = storedTag
        If Not created Then Throw New InvalidOperationException("OLSecurity.Create failed: " & security.Errors.GetDescriptionSummary())
        SetField(mandant, "_security", security)
        mandant.ApplicationStateInfo.Attach(session.ApplicationStateInfo)
        Dim mandanten As Object = GetField(GetField(session, "_mandantManager"), "_mandanten")
        mandanten.Add(mandantId.ToString(CultureInfo.InvariantCulture), mandant)
        Return mandant
    End Function

    ''' <summary>MultiUserSession.Open*Context, with one station in place of the licence's seat count.</summary>
    Private Sub OpenContext(multiUser As MultiUserSession, field As String, name As String, databaseName As String, clientId As Short)
        Dim configuration As New MultiUserContextConfiguration(name, CType(GetField(multiUser, "_license"), ILicense), CStr(GetField(multiUser, "_userName")),
                                                               CStr(GetField(multiUser, "_serverName")), databaseName, clientId, CStr(GetField(multiUser, "_applicationVersion")))
        configuration.GetConnectionParameters().MaxStations = 1
        Dim context As New MultiUserContext(configuration)
        context.Open()
        SetField(multiUser, field, context)
        GetField(multiUser, "_contextCollection").Add(context)
    End Sub

    ''' <summary>
    ''' A resource list's header as RessourcenKopf.Init opens it, less its licence line (the production option,
    ''' error 5927): reset, errors, Mandant, key (the next variant when none is given), then Find.
    ''' </summary>
    Friend Function OpenRessourcenKopf(mandant As Mandant, artikelnummer As String, variante As String, auspraegungsHandle As Integer) As RessourcenKopf
        Dim header As New RessourcenKopf()
        header.Reset()
        header.Errors = New ApplicationStateInfo()
        SetField(header, "_mandant", mandant)
        header.Artikelnummer = artikelnummer
        header.Variante = variante
        header.AuspraegungsHandle = auspraegungsHandle
        If Info.IsNullOrEmpty(header.Variante) Then
            header.Variante = ConversionHelper.ToString(RessourcenTools.VarianteNaechste(mandant, artikelnummer, auspraegungsHandle))
        End If
        If Not CBool(GetType(RessourcenKopf).GetMethod("Find", Instance).Invoke(header, Nothing)) Then
            Throw New InvalidOperationException("RessourcenKopf " & artikelnummer & " did not open: " & header.Errors.GetDescriptionSummary())
        End If
        Return header
    End Function

    ''' <summary>
    ''' Hands the Mandant and its Session to the login handler as its logged-in session (the
    ''' handler keeps the session in a private field: it has no setter for it).
    ''' </summary>
    Friend Sub LogIn(handler As RemotingLibrary.sageOLLoginHandler, mandant As Mandant)
        SetField(handler, "_session", mandant.ParentSession)
        handler.Mandant = mandant
    End Sub

    Private Sub SetField(target As Object, name As String, value As Object)
        FindField(target.GetType(), name).SetValue(target, value)
    End Sub

    Private Function GetField(target As Object, name As String) As Object
        Return FindField(target.GetType(), name).GetValue(target)
    End Function

    Private Function FindField(type As Type, name As String) As FieldInfo
        Do Until type.GetField(name, Instance) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, Instance)
    End Function

    ''' <summary>MainDeviceConnectorNonValidating.Connect, with the test login as the internal user's credential.</summary>
    Private NotInheritable Class MainConnector
        Implements IGenericDeviceConnector

        Private ReadOnly _credential As NamePasswordCredential
        Private ReadOnly _testLogin As NamePasswordCredential

        Public Sub New(credential As NamePasswordCredential, testLogin As NamePasswordCredential)
            _credential = credential
            _testLogin = testLogin
        End Sub

        Public Sub Connect(device As IGenericDevice) Implements IGenericDeviceConnector.Connect
            If Not device.ConnectionAdoNet.TryOpen(_credential) Then Throw New InvalidOperationException("The main database did not open for " & _credential.Name)
            Using reader As IGenericReader = device.ConnectionAdoNet.ExecuteReader("SELECT suser_sname() AS UName")
                If reader.Read() Then _credential.Name = reader.GetString(0)
            End Using
            GetType(MainDevice).GetMethod("SetUserNameInternal", Instance).Invoke(device, New Object() {_credential.GetUserName()})
            device.ConnectionAdoNet.TryOpen(_testLogin)
            If Not device.ConnectionAdoNet.IsConnected Then Throw New InvalidOperationException("The main database did not reopen.")
            If Not _credential.Name.Contains("\") AndAlso String.IsNullOrEmpty(device.Lookup.GetString("Description", "USysSecurityUser",
                    String.Format(CultureInfo.InvariantCulture, "UserName={0}", SqlStrings.ToSqlString(_credential.Name)))) Then
                device.Close()
                Throw New InvalidOperationException("No USysSecurityUser row for " & _credential.Name)
            End If
        End Sub
    End Class

    ''' <summary>GlobalDeviceConnector.Connect, with the test login as the global database's credential.</summary>
    Private NotInheritable Class GlobalConnector
        Implements IGenericDeviceConnector

        Private ReadOnly _testLogin As NamePasswordCredential

        Public Sub New(testLogin As NamePasswordCredential)
            _testLogin = testLogin
        End Sub

        Public Sub Connect(device As IGenericDevice) Implements IGenericDeviceConnector.Connect
            device.TryOpen(_testLogin)
            If Not device.IsConnected Then Throw New InvalidOperationException("The global database did not open.")
        End Sub
    End Class
End Module
