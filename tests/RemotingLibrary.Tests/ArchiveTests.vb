Imports RemotingLibrary

''' <summary>
''' The archive folder job (sageOLSammelmappenHandler.ProcessFile as PriveTor calls it for each file), begun behind
''' the licence check: files filed to the articles they name, and the scripts chosen by a processing code.
''' </summary>
<Collection("ERP")>
Public Class ArchiveTests
    Implements IDisposable

    Private ReadOnly _erp As StandIns
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "archive-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _core As sageOLApplicationHandler

    Public Sub New(erp As StandIns)
        _erp = erp
        For Each name In {"in", "pdf", "dxf"}
            Directory.CreateDirectory(Path.Combine(_folder, name))
        Next
        _erp.Settings("sageOLSammelmappenField", "Matchcode",
                      "sageOLSammelmappenTargetFolders", Path.Combine(_folder, "pdf") & ";" & Path.Combine(_folder, "dxf"),
                      "sageOLSammelmappenOverwriteFile", "1")
        _core = _erp.LoggedIn()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _core.LoginHandler.Logout()
        Directory.Delete(_folder, True)
    End Sub

    Private Function Deliver(name As String, content As String) As String
        Dim file As String = Path.Combine(_folder, "in", name)
        IO.File.WriteAllText(file, content)
        Return file
    End Function

    <Fact>
    Public Sub AFileIsFiledToEachArticleItNamesAndFiledAgainOnlyUpdatesTheEntries()
        _erp.Article("AR-4711", "ZNR100", "", "")
        _erp.Article("AR-4712", "ZNR100", "", "")
        Dim target As String = Path.Combine(_folder, "pdf", "ZNR100_Blatt1.pdf")

        Assert.True(_core.SammelmappenHandler.ProcessFile(Deliver("ZNR100_Blatt1.pdf", "first")))
        Assert.True(_core.SammelmappenHandler.ProcessFile(Deliver("ZNR100_Blatt1.pdf", "second")))

        Assert.Equal("second", File.ReadAllText(target))
        Assert.Empty(Directory.GetFiles(Path.Combine(_folder, "in")))
        Using connection = _erp.Connect(), command As New SqlClient.SqlCommand(
            "SELECT Schluessel, Titel, Quelle, Mappe, Typ FROM KHKSammelmappen WHERE Mandant = 1 AND Titel = 'ZNR100_Blatt1.pdf' ORDER BY Schluessel", connection)
            Using reader = command.ExecuteReader()
                For Each article In {"AR-4711", "AR-4712"}
                    Assert.True(reader.Read())
                    Assert.Equal(New Object() {article, "ZNR100_Blatt1.pdf", target, 1S, 2S}, {reader(0), reader(1), reader(2), reader(3), reader(4)})
                Next
                Assert.False(reader.Read())
            End Using
        End Using
    End Sub

    ''' <summary>With "*" before "pdf" in the settings, a drawing is filed to the folder of "*"; its entries take the tab of "*" too.</summary>
    <Fact>
    Public Sub AFileFiledByTheWildcardTakesTheTabOfTheWildcard()
        _erp.Settings("sageOLSammelmappenField", "Matchcode",
                      "sageOLSammelmappenTargetFolderExtensions", "*;pdf",
                      "sageOLSammelmappenTargetFolders", Path.Combine(_folder, "dxf") & ";" & Path.Combine(_folder, "pdf"),
                      "sageOLSammelmappenTargetFolderTabs", "2;1",
                      "sageOLSammelmappenOverwriteFile", "1")
        _erp.Article("AR-4721", "ZNR200", "", "")

        Assert.True(_core.SammelmappenHandler.ProcessFile(Deliver("ZNR200_Blatt1.pdf", "content")))

        Assert.Equal({Path.Combine(_folder, "dxf", "ZNR200_Blatt1.pdf") & "|2"},
                     _erp.Rows("SELECT Quelle, Mappe FROM KHKSammelmappen WHERE Mandant = 1 AND Schluessel = 'AR-4721'"))
    End Sub

    <Fact>
    Public Sub ANameAgainstTheRulesIsReportedAndNothingWritten()
        Dim file As String = Deliver("PDM__Blatt.pdf", "content")
        Dim entries As Object = _erp.Scalar("SELECT COUNT(*) FROM KHKSammelmappen")

        Dim reported As Exception = Assert.ThrowsAny(Of Exception)(Function() _core.SammelmappenHandler.ProcessFile(file))

        Assert.Equal("Dateiname PDM__Blatt entspricht nicht den Vorgaben", reported.Message)
        Assert.True(IO.File.Exists(file))
        Assert.Equal(entries, _erp.Scalar("SELECT COUNT(*) FROM KHKSammelmappen"))
    End Sub

    ''' <summary>The script of the processing code (beside the library, as PriveTor ships it) is compiled and run with its RunContext.</summary>
    <Fact>
    Public Sub TheScriptOfTheProcessingCodeRunsOnTheDatabase()
        _erp.Article("AR-4713", "ZNR300", "", "")
        Dim script As String = Path.Combine(StandIns.Bin, "TST.vb")
        File.WriteAllText(script,
            "Public Class ScriptClass" & vbLf &
            "    Public Sub Run(context As RunContext)" & vbLf &
            "        Dim handler = context.Core.SammelmappenHandler" & vbLf &
            "        Dim article = context.Core.ArticleHandler.ArticleGet(IO.Path.GetFileNameWithoutExtension(handler.GetFileNameWithoutProcessingCode(handler.FilePath)))" & vbLf &
            "        article.Bezeichnung2 = ""vom Skript""" & vbLf &
            "        If Not article.TrySave().IsSucceeded Then Throw New ApplicationException(""not saved"")" & vbLf &
            "    End Sub" & vbLf &
            "End Class" & vbLf)
        Try
            Dim file As String = Deliver("PDM__TST__AR-4713.txt", "content")

            Assert.True(_core.SammelmappenHandler.ProcessFile(file))

            Assert.Equal("vom Skript", _erp.Scalar("SELECT Bezeichnung2 FROM KHKArtikel WHERE Artikelnummer = 'AR-4713' AND Mandant = 1"))
            Assert.True(IO.File.Exists(file))
        Finally
            File.Delete(script)
        End Try
    End Sub
End Class
