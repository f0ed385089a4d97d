Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

' Each test class changes PriveTor.exe.config beside the library and the ERP's config file: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The ERP the jobs run on: the SQL Server stand-in on a free port with a new data folder, its databases made by
''' the shipped scripts (src/RemotingLibrary/sql), the multi-user service stand-in on the shipped remote registry
''' with the data sources on that port, and the shipped OfficeLine.Config in the common application data folder.
''' Everything is put back as it was when the tests are done.
''' </summary>
Public NotInheritable Class StandIns
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "erp-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _sqlServer As Process
    Private ReadOnly _multiUserService As Process
    Private ReadOnly _configFile As New ErpConfigFile()
    Private ReadOnly _userFolderBefore As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Shared ReadOnly Property Bin As String = AppDomain.CurrentDomain.BaseDirectory
    ' tests/RemotingLibrary.Tests/bin/<configuration>/net48 -> the tree's root
    Private Shared ReadOnly BinFolder As New DirectoryInfo(Bin.TrimEnd("/"c, "\"c))
    Public Shared ReadOnly Property Root As String = BinFolder.Parent.Parent.Parent.Parent.Parent.FullName

    Public Sub New()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim exe As String = Path.Combine(Root, "stubs", "SqlServer", "bin", BinFolder.Parent.Name, BinFolder.Name, "SqlServer.exe")
        Dim scripts As String = Path.Combine(Root, "src", "RemotingLibrary", "sql")
        Directory.CreateDirectory(_folder)
        _sqlServer = Start("mono", $"""{exe}"" -port:{Port} ""-data:{Path.Combine(_folder, "data")}"" ""-scripts:OLDemoMain={scripts}"" ""-scripts:{scripts}"" -login:pdm:")

        Dim registry As String = Path.Combine(_folder, "RemoteRegistry.txt")
        File.WriteAllText(registry, File.ReadAllText(Path.Combine(Bin, "RemoteRegistry.txt")).Replace("ServerName=127.0.0.1", "ServerName=127.0.0.1," & Port))
        _multiUserService = Start("mono", $"""{Path.Combine(Bin, "MultiUserService.exe")}"" ""{registry}""")

        Directory.CreateDirectory(Path.GetDirectoryName(_configFile.Path))
        File.Copy(Path.Combine(Bin, "OfficeLine.Config"), _configFile.Path, True)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_folder, "user"))

        ' The articles' user field the tests give values to (customizing of the ERP: column and its definition).
        Execute("ALTER TABLE KHKArtikel ADD USER_Farbe varchar(20) NULL")
        Execute("INSERT INTO USysClassFields (Class, Field, Description, Type, Size, MultiLine, Locked, Readonly, Nullable, ComboBoxLimitToList, WSIstAktiv, WSIstSichtbar, WSIstGeaendert) " &
                "VALUES ('Artikel', 'USER_Farbe', 'Farbe', 10, 20, 0, 0, 0, -1, 0, 0, 0, 0)")
        Execute("INSERT INTO USysSetup (Tree, Token, Property, Value) VALUES ('UserFields', 'Artikel', 'KHKArtikel', NULL)")
    End Sub

    ''' <summary>A handler of the jobs, logged in behind the licence check with the shipped login.</summary>
    Public Function LoggedIn() As RemotingLibrary.sageOLApplicationHandler
        Dim core As New RemotingLibrary.sageOLApplicationHandler()
        BehindLicenceCheck.LogIn(core.LoginHandler, BehindLicenceCheck.OpenMandant("OLDemo", "pdm", "", 1))
        ' Its constructor logs in (refused above, at the licence check) before it reads its settings: made again now.
        core.RessourceListHandler = New RemotingLibrary.SageOLRessourceListHandler(core)
        Return core
    End Function

    ''' <summary>The template article (sageOLDefaultArticleTemplate) with a variant value and a supplier.</summary>
    Public Sub Template()
        If Scalar("SELECT COUNT(*) FROM KHKArtikel WHERE Artikelnummer = 'VORLAGE'").Equals(0) Then
            Article("VORLAGE", "Vorlage", "aus der Vorlage", "grün")
            Execute("UPDATE KHKArtikelVarianten SET Gewicht = 2.5 WHERE Artikelnummer = 'VORLAGE'")
            Execute("INSERT INTO ELBELORArtikelLieferant (Lieferant, Artikelnummer, Mandant, AuspraegungID, Bestellnummer) VALUES ('70001', 'VORLAGE', 1, 0, 'B-17')")
        End If
    End Sub

    ''' <summary>An article of company 1 (its variant 0 comes from the database's trigger).</summary>
    Public Sub Article(number As String, bezeichnung1 As String, bezeichnung2 As String, farbe As String)
        Execute("INSERT INTO KHKArtikel (Artikelnummer, Mandant, Bezeichnung1, Bezeichnung2, Matchcode, USER_Farbe, IstEinmalartikel, IstProvisionierbar, " &
                "Lagerfuehrung, Lagerplatzzuordnung, IstBestellartikel, IstVerkaufsartikel, IstKundenkartei, IstLieferantenkartei, IstRabattfaehig, " &
                "IstFavorit, IstVorlage, Aktiv, IstFertigungsartikel, IstUnterbaugruppe, IstErsatzteil, IstVerschleissteil, Schwundart, Schwund, " &
                "PKonfigIstKonfigArtikel, IstFremdleistung, KalkulationsLosgroesse, DezimalstellenPreis, Verbrauchsteuer, Besteuerungsart, IstSkontierfaehig) " &
                "VALUES (@p0, 1, @p1, @p2, @p1, @p3, 0, 0, 0, 0, -1, -1, 0, 0, 0, 0, 0, -1, 0, 0, 0, 0, 0, 0, 0, 0, 1, 2, 0, 0, -1)", number, bezeichnung1, bezeichnung2, farbe)
    End Sub

    Private Shared Function Start(fileName As String, arguments As String) As Process
        Dim p As Process = Process.Start(New ProcessStartInfo(fileName, arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' The first line comes once the port is bound.
        If p.StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException(arguments & ": " & p.StandardError.ReadToEnd())
        ' What it writes later is read away, so a full pipe never stops it.
        For Each stream As StreamReader In {p.StandardOutput, p.StandardError}
            Dim reader As New Threading.Thread(Sub() stream.ReadToEnd()) With {.IsBackground = True}
            reader.Start()
        Next
        Return p
    End Function

    ''' <summary>A connection to a database of the stand-in, to put in the test's data and to read what the job wrote.</summary>
    Public Function Connect(Optional database As String = "OLDemoMain") As SqlConnection
        Dim connection As New SqlConnection($"Data Source=127.0.0.1,{Port};Initial Catalog={database};User ID=pdm;Password=;Encrypt=False")
        connection.Open()
        Return connection
    End Function

    ''' <summary>A command of the SQL with the values as its parameters @p0, @p1, ...</summary>
    Private Shared Function ParameterizedCommand(connection As SqlConnection, sql As String, values() As Object) As SqlCommand
        Dim result As New SqlCommand(sql, connection)
        For i As Integer = 0 To values.Length - 1
            result.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return result
    End Function

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using connection = Connect(), command = ParameterizedCommand(connection, sql, values)
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The rows of a query, each as its values joined with "|".</summary>
    Public Function Rows(sql As String, ParamArray values() As Object) As List(Of String)
        Dim result As New List(Of String)
        Using connection = Connect(), command = ParameterizedCommand(connection, sql, values)
            Using reader = command.ExecuteReader()
                While reader.Read()
                    result.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) Convert.ToString(reader(i), Globalization.CultureInfo.InvariantCulture))))
                End While
            End Using
        End Using
        Return result
    End Function

    Public Sub Execute(sql As String, ParamArray values() As Object)
        Using connection = Connect(), command = ParameterizedCommand(connection, sql, values)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>PriveTor.exe.config beside the library, as GetAppSetting reads it: the shipped one with the given values.</summary>
    Public Sub Settings(ParamArray keysAndValues() As String)
        Dim config As New Xml.XmlDocument()
        config.LoadXml(File.ReadAllText(Path.Combine(Root, "src", "PriveTor", "App.config")))
        Dim values As New Dictionary(Of String, String) From {{"SQLServerName", "127.0.0.1," & Port}}
        For i As Integer = 0 To keysAndValues.Length - 1 Step 2
            values(keysAndValues(i)) = keysAndValues(i + 1)
        Next
        For Each pair In values
            CType(config.SelectSingleNode($"/configuration/appSettings/add[@key='{pair.Key}']"), Xml.XmlElement).SetAttribute("value", pair.Value)
        Next
        config.Save(Path.Combine(Bin, "PriveTor.exe.config"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlConnection.ClearAllPools()
        For Each p As Process In {_multiUserService, _sqlServer}
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _userFolderBefore)
        _configFile.Restore()
        Directory.Delete(_folder, True)
    End Sub
End Class

<CollectionDefinition("ERP")>
Public Class ErpCollection
    Implements ICollectionFixture(Of StandIns)
End Class
