Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.ControlCenter.Host
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' Every presenter builds its application context through 031's provider, which loads the ERP's
''' provider assembly from beside 031. The company is put together from its parts as a login would
''' leave it (the login itself is refused here by the licence check).
''' </summary>
Public Class ApplicationContextProviderTests

    Private Shared Function Make(Of T)(ParamArray fieldsAndValues() As Object) As T
        Dim result As Object = FormatterServices.GetUninitializedObject(GetType(T))
        ' Never constructed, so never finalized (Mandant's finalizer disposes what a login opens).
        GC.SuppressFinalize(result)
        For i = 0 To fieldsAndValues.Length - 1 Step 2
            Dim type = GetType(T)
            Dim field As FieldInfo = Nothing
            While field Is Nothing
                field = type.GetField(CStr(fieldsAndValues(i)), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                type = type.BaseType
            End While
            field.SetValue(result, fieldsAndValues(i + 1))
        Next
        Return DirectCast(result, T)
    End Function

    Private Shared Function Company() As Mandant
        Dim rows As New MandantenSet()
        For Each setting In {New Object() {PropertyIds.MandantBezeichnung, "Muster GmbH"}, New Object() {PropertyIds.MandantLand, "1"},
                             New Object() {PropertyIds.MandantLaenderkennzeichen, "D"}, New Object() {PropertyIds.MandantEigenwaehrung, "EUR"}}
            rows.Add(New MandantenItem(CInt(setting(0)), 0, 123, "*") With {.Wert = CStr(setting(1)), .Typ = CShort(MandantPropertyType.Vnt)})
        Next
        Dim manager = Make(Of PropertyManager)()
        Dim firstLevelCache = Activator.CreateInstance(GetType(PropertiesAllUsers).GetNestedType("FirstLevelCache", BindingFlags.NonPublic), True)
        Dim allUsers = Make(Of PropertiesAllUsers)("_mandantId", CShort(123), "_parent", manager, "_loaded", True, "_mandantPropertyCache", rows,
                                                   "_notExistingMandantenItems", New Dictionary(Of String, Boolean), "_firstLevelCache", firstLevelCache)
        manager = Make(Of PropertyManager)("_propertiesAllUsers", allUsers)

        Dim users As New SecUserCollection From {New SecUser With {.Name = "anna", .DisplayName = "Anna Muster"}}
        Return Make(Of Mandant)("_mandantID", CShort(123),
                                "_mainDevice", Make(Of MainDevice)("_dataSourceSettings", New Renlarex.OfficeLine.Data.Configuration.DataSourceSettings With {.Name = "OLDemo"}),
                                "_benutzer", New Benutzer("anna", Nothing),
                                "_session", Make(Of Session)("_secureCredential", New SecureCredential(New NamePasswordCredential("anna", "geheim"))),
                                "_objectFactory", Make(Of ObjectFactory)("_propertyManager", manager),
                                "_security", Make(Of OLSecurity)("_users", Make(Of SecUsers)("_users", users)))
    End Function

    ''' <summary>
    ''' The ERP's config file (its server/Name names the remote registry's host): absent during the
    ''' test, so no registry lists an application server, and put back as it was afterwards.
    ''' </summary>
    Private Shared ReadOnly ConfigFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Contoso", "OfficeLine", "8.0", "OfficeLine.Config")

    <Fact>
    Public Sub GetApplicationInfo_BuildsTheCompanysContextOnItsSDataDatasetAndTheViewersServerStartNeedsAnEndpoint()
        Dim original As Byte() = If(File.Exists(ConfigFile), File.ReadAllBytes(ConfigFile), Nothing)
        If original IsNot Nothing Then File.Delete(ConfigFile)
        ' The settings write an empty config file, and its folders, when they find none.
        Dim newFolder As String = Path.GetDirectoryName(ConfigFile)
        Do Until Directory.Exists(Path.GetDirectoryName(newFolder))
            newFolder = Path.GetDirectoryName(newFolder)
        Loop
        If Directory.Exists(newFolder) Then newFolder = Nothing
        Try
            BuildContextAndStartTheServerPackage()
        Finally
            If original IsNot Nothing Then
                File.WriteAllBytes(ConfigFile, original)
            ElseIf newFolder IsNot Nothing Then
                If Directory.Exists(newFolder) Then Directory.Delete(newFolder, True)
            ElseIf File.Exists(ConfigFile) Then
                File.Delete(ConfigFile)
            End If
        End Try
    End Sub

    Private Sub BuildContextAndStartTheServerPackage()
        Dim mandant = Company()
        Dim settings As New ParameterBag
        settings.StringValues("ApplicationId") = "OL"
        settings.StringValues("ApplicationTitle") = "Auskunft"
        settings.StringValues("ApplicationDate") = CStr(New Date(2026, 12, 1))
        settings.ShortValues("AccountingYear") = 2026

        Dim context = SharedFunctions.GetApplicationInfo(mandant, settings)

        Assert.Same(mandant, context.DataConnection)
        Assert.Equal({"OL", "Auskunft", "OLDemo", "Muster GmbH", "D", "EUR", "anna", "Anna Muster"},
                     {context.ApplicationId, context.ApplicationTitle, context.DatabaseName, context.MandantName, context.MandantLand, context.MandantWkz, context.CurrentUser, context.DisplayName})
        Assert.Equal(123, context.MandantId)
        Assert.Equal(1, context.Country)
        Assert.Equal(New Date(2026, 12, 1), context.ApplicationDate)
        Assert.Equal(2026, context.ApplicationYear)
        Assert.Equal("anna", context.ServerInfo.Credential.Name)
        ' No remote registry lists an application server: the endpoint stays empty.
        Assert.Equal("/ol/ControlCenterData/OLDemo;123", context.ServerInfo.BaseUrl("ControlCenterData"))

        ' The viewer runs each server package in turn; without an endpoint none reads a part.
        Dim loads As New List(Of String)
        Dim serverPackage = context.ServerConfigurations.Single()
        Dim start = serverPackage.InitializeServerAsync(context.ServerInfo, "Umsatz.Partner.Paket",
                                                        Function(configId)
                                                            loads.Add(configId)
                                                            Return Task.FromResult(Of Part)(Nothing)
                                                        End Function, Nothing, True)
        Dim ex = Assert.Throws(Of AggregateException)(Sub() start.Wait())
        Assert.Equal("Es ist kein Server-Endpunkt eingerichtet.", ex.InnerException.Message)
        Assert.Empty(loads)
    End Sub
End Class
