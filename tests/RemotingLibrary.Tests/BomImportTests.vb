Imports Renlarex.OfficeLine.Pps.Ressourcenliste
Imports Renlarex.OfficeLine.Pps.Tool
Imports RemotingLibrary

''' <summary>
''' The bill-of-material import of the XML folder (SageOLRessourceListHandler.parseXML as PriveTor calls it for each
''' file), begun behind the licence check.
''' </summary>
<Collection("ERP")>
Public Class BomImportTests
    Implements IDisposable

    Private ReadOnly _erp As StandIns
    Private ReadOnly _file As String = Path.Combine(Path.GetTempPath(), "bom-" & Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly _core As sageOLApplicationHandler

    Public Sub New(erp As StandIns)
        _erp = erp
        _erp.Settings()
        _erp.Template()
        _core = _erp.LoggedIn()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _core.LoginHandler.Logout()
        File.Delete(_file)
    End Sub

    ''' <summary>A bom of the given rows (row 0 the main article), each of cells in the header's order.</summary>
    Private Sub WriteBom(header As String(), ParamArray rows As String()())
        Dim xml As New Text.StringBuilder("<xml><transactions><transaction><bom config_name=""Default""><bomheader>")
        For i As Integer = 0 To header.Length - 1
            xml.AppendFormat("<c col_no=""{0}"" name=""{1}""/>", i + 1, header(i))
        Next
        xml.Append("</bomheader>")
        For r As Integer = 0 To rows.Length - 1
            xml.AppendFormat("<bomrow row_no=""{0}"">", r)
            For i As Integer = 0 To rows(r).Length - 1
                xml.AppendFormat("<bomcell col_no=""{0}"" value=""{1}""/>", i + 1, Security.SecurityElement.Escape(rows(r)(i)))
            Next
            xml.Append("</bomrow>")
        Next
        File.WriteAllText(_file, xml.Append("</bom></transaction></transactions></xml>").ToString())
    End Sub

    ''' <summary>
    ''' A part (a bom of row 0 alone): the new article is cloned from the template, then takes the file's fields, its
    ''' text of a language and its supplier; a second file updates it. Each step leaves its history row.
    ''' </summary>
    <Fact>
    Public Sub APartIsCreatedFromTheTemplateAndThenUpdated()
        If _erp.Scalar("SELECT COUNT(*) FROM KHKKontokorrent WHERE Kto = '70002'").Equals(0) Then
            _erp.Execute("INSERT INTO KHKKontokorrent (Kto, Mandant, Matchcode, WKz, Sammelkto, Besteuerung, EUDreiecksgeschaeft, Zahlungsavis, " &
                         "IstGesperrt, Provisionsfaehig, Preiskennzeichen, Teillieferungen, Aktiv, AwvMeldungTeilnahme, AwvMeldeformularOeffnen, " &
                         "WSIstNeukunde, WSIstGeaendert, ZUGFeRD) VALUES ('70002', 1, 'Lieferant 2', 'EUR', 0, 0, 0, 0, 0, 0, 0, 0, -1, 0, 0, 0, 0, 0)")
        End If
        Dim header = {"Artikelnummer", "Menge", "Bezeichnung1", "B_EN_Bezeichnung1", "L_0_Lieferant", "L_0_Bestellnummer"}

        WriteBom(header, {"P-500", "1", "Blech", "sheet", "70002", "LB-1"})
        Assert.True(_core.RessourceListHandler.parseXML(_file))
        WriteBom(header, {"P-500", "1", "Blech gekantet", "bent sheet", "70002", "LB-2"})
        Assert.True(_core.RessourceListHandler.parseXML(_file))

        Assert.Equal("Blech gekantet", _erp.Scalar("SELECT Bezeichnung1 FROM KHKArtikel WHERE Artikelnummer = 'P-500' AND Mandant = 1"))
        Assert.Equal("aus der Vorlage", _erp.Scalar("SELECT Bezeichnung2 FROM KHKArtikel WHERE Artikelnummer = 'P-500' AND Mandant = 1"))
        Assert.Equal("bent sheet", _erp.Scalar("SELECT Bezeichnung1 FROM KHKArtikelBezeichnung WHERE Artikelnummer = 'P-500' AND Mandant = 1 AND Sprache = 'EN'"))
        Assert.Equal("LB-2", _erp.Scalar("SELECT Bestellnummer FROM ELBELORArtikelLieferant WHERE Artikelnummer = 'P-500' AND Mandant = 1 AND Lieferant = '70002'"))
        Assert.Equal("B-17", _erp.Scalar("SELECT Bestellnummer FROM ELBELORArtikelLieferant WHERE Artikelnummer = 'P-500' AND Mandant = 1 AND Lieferant = '70001'"))
        Assert.Equal({"0", "1"}, _erp.Rows("SELECT AKTION FROM DPSARTIKELHISTORIE WHERE ARTNUMMER = 'P-500' AND XMLDATEI = @p0 ORDER BY DATUM, AKTION", Path.GetFileName(_file)))
    End Sub

    ''' <summary>A part's sub-item without its resource number is left out with a warning; the part is still written.</summary>
    <Fact>
    Public Sub APartWithASubItemLackingItsNumberIsStillImported()
        WriteBom({"Artikelnummer", "Menge", "Bezeichnung1", "S_0_Ressourcetyp"}, {"P-510", "1", "Blech", "AG"})

        Assert.True(_core.RessourceListHandler.parseXML(_file))

        Assert.Equal("Blech", _erp.Scalar("SELECT Bezeichnung1 FROM KHKArtikel WHERE Artikelnummer = 'P-510' AND Mandant = 1"))
    End Sub

    <Fact>
    Public Sub AMalformedFileFailsAndWritesNothing()
        Dim articles As Object = _erp.Scalar("SELECT COUNT(*) FROM KHKArtikel")
        Dim history As Object = _erp.Scalar("SELECT COUNT(*) FROM DPSARTIKELHISTORIE")
        File.WriteAllText(_file, "<xml><transactions><transaction><bom config_name=""Default""><bomheader><c col_no=""1"" name=""Artikelnummer""/></bomheader><bomrow row_no=""0""><bomcell col_no=""1"" value=""P-600""/></bomrow>")

        Assert.Throws(Of Xml.XmlException)(Function() _core.RessourceListHandler.parseXML(_file))

        Assert.Equal(articles, _erp.Scalar("SELECT COUNT(*) FROM KHKArtikel"))
        Assert.Equal(history, _erp.Scalar("SELECT COUNT(*) FROM DPSARTIKELHISTORIE"))
    End Sub
    ''' <summary>
    ''' An assembly (row 0 with two children): its resource list stays behind its own licence check. The main article is
    ''' cloned and written as for a part; then RessourcenKopf.Init refuses the new header for want of the production
    ''' option (5927) and leaves it without its variant, so the header's save fails and the import ends there: no
    ''' resource list, no position, no child article, no BOM history. The check stays in force.
    ''' </summary>
    <Fact>
    Public Sub AnAssemblyStopsAtTheLicenceCheckOfItsResourceList()
        _erp.Article("T-701", "Schraube", "", "")
        WriteBom({"Artikelnummer", "Menge", "Bezeichnung1", "Position"},
                 {"BG-100", "1", "Baugruppe", "0"}, {"T-701", "4", "Schraube", "1"}, {"T-702", "2", "Winkel", "2"})

        Dim refused As Exception = Assert.ThrowsAny(Of Exception)(Function() _core.RessourceListHandler.parseXML(_file))

        Assert.StartsWith("Fehler: Ressourcenkopf BG-100 konnte nicht gespeichert werden.", refused.Message)
        Dim header As New Renlarex.OfficeLine.Pps.Ressourcenliste.RessourcenKopf()
        Assert.False(header.Init(_core.LoginHandler.Mandant, "BG-100", "1", 0))
        Assert.Equal(5927, header.Errors.GetError(0).Number)
        Assert.Equal("aus der Vorlage", _erp.Scalar("SELECT Bezeichnung2 FROM KHKArtikel WHERE Artikelnummer = 'BG-100' AND Mandant = 1"))
        Assert.Equal({"0"}, _erp.Rows("SELECT AKTION FROM DPSARTIKELHISTORIE WHERE ARTNUMMER = 'BG-100'"))
        Assert.Equal(0, _erp.Scalar("SELECT COUNT(*) FROM KHKPpsRessourcenkopf WHERE Artikelnummer = 'BG-100'"))
        Assert.Equal(0, _erp.Scalar("SELECT COUNT(*) FROM KHKPpsRessourcenPositionen WHERE Artikelnummer = 'BG-100'"))
        Assert.Equal(0, _erp.Scalar("SELECT COUNT(*) FROM KHKArtikel WHERE Artikelnummer = 'T-702'"))
        Assert.Equal(0, _erp.Scalar("SELECT COUNT(*) FROM DPSBOMHISTORIE WHERE RESSLISTARTNUMMER = 'BG-100'"))
    End Sub

    ''' <summary>
    ''' An assembly's resource list, begun behind its own licence check: each BOM's import runs up to the check (the main
    ''' article written, then RessourcenKopf.Init refused); the header is then opened as Init opens it less its licence
    ''' line, and the handler's own resource-list members go on as the assembly branch of parseXML calls them. The first
    ''' BOM stores the header and a position per child, each with its history row; the second (with a Position column,
    ''' one quantity changed, the other child left out) updates the one position in place, with the field's history
    ''' row, and deletes the other, with its history row.
    ''' </summary>
    <Fact>
    Public Sub AnAssemblysResourceListFollowsItsBomsBehindItsLicenceCheck()
        _erp.Article("T-711", "Schraube", "", "")
        _erp.Article("T-712", "Winkel", "", "")

        ImportAssembly({"Artikelnummer", "Menge", "Bezeichnung1"},
                       {"BG-110", "1", "Baugruppe"}, {"T-711", "4", "Schraube"}, {"T-712", "2", "Winkel"})
        ImportAssembly({"Artikelnummer", "Menge", "Bezeichnung1", "Position"},
                       {"BG-110", "1", "Baugruppe", "0"}, {"T-711", "5", "Schraube", "1"})

        Assert.Equal({"1|Baugruppe"}, _erp.Rows("SELECT Variante, Bezeichnung1 FROM KHKPpsRessourcenkopf WHERE Artikelnummer = 'BG-110'"))
        Assert.Equal({"1|MA|T-711|5.0000|-1"}, _erp.Rows("SELECT Position, Ressourcetyp, Ressourcenummer, Menge, USER_CAD FROM KHKPpsRessourcenPositionen WHERE Artikelnummer = 'BG-110'"))
        Assert.Equal({"T-711|0|||", "T-712|0|||", "T-711|1|Menge|4.0000|5", "T-712|2|||"},
                     _erp.Rows("SELECT RESSLISTPOSARTNUMMER, AKTION, FELD, FELD_WERT_ALT, FELD_WERT_NEU FROM DPSBOMHISTORIE " &
                               "WHERE RESSLISTARTNUMMER = 'BG-110' AND XMLDATEI = @p0 ORDER BY ID", _file))
    End Sub

    ''' <summary>
    ''' A BOM of the assembly (row 0, then its children): parseXML up to the licence check, then its assembly branch
    ''' behind it, on the header's one variant (sageOLUpdateRessPossAusCad 0), each child with its GetRessPosIDValue.
    ''' </summary>
    Private Sub ImportAssembly(header As String(), ParamArray rows As String()())
        WriteBom(header, rows)
        Assert.ThrowsAny(Of Exception)(Function() _core.RessourceListHandler.parseXML(_file))

        Dim handler As SageOLRessourceListHandler = _core.RessourceListHandler
        Dim main As New ArticleInfo(RowValues(header, rows(0)), ArticleInfo.ArticleSyncType.MainArticle)
        Dim ressKopf = BehindLicenceCheck.OpenRessourcenKopf(_core.LoginHandler.Mandant, main.ArticleNumber,
            RessourcenKopf.Varianten(_core.LoginHandler.Mandant, main.ArticleNumber, 0, False), 0)
        ' GetOrCreateRessList: the header stored, its material positions the candidates for deletion
        handler.UpdateRessKopf(ressKopf, main.MetaData)
        Dim toDelete As List(Of RessourcenPosition) = ressKopf.Positionen.Where(Function(p) p.RessourceTyp = "MA").ToList()
        For Each row As String() In rows.Skip(1)
            Dim child As New ArticleInfo(RowValues(header, row)) With {.ArticleType = ArticleInfo.ArticleSyncType.MainArticleChild}
            Dim ressPosID = CStr(GetType(SageOLRessourceListHandler).GetMethod("GetRessPosIDValue", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(handler, {child.MetaData}))
            Assert.True(handler.CreateOrUpdateRessListPosition(ressKopf, child.ArticleNumber, child.MetaData, toDelete, ressPosID))
            Assert.True(ressKopf.Save(), ressKopf.Errors.GetDescriptionSummary())
        Next
        Assert.True(handler.DeleteRessListPositions(ressKopf, toDelete, True))
        Assert.True(ressKopf.Save(), ressKopf.Errors.GetDescriptionSummary())
        If sageOLApplicationHandler.GetAppSetting("sageOLSortRessList") = "1" Then
            ressKopf.Positionen.Sort(Enumerationen.SortOrderType.Ascending)
            Assert.True(ressKopf.Save(), ressKopf.Errors.GetDescriptionSummary())
        End If
    End Sub

    ''' <summary>A BOM row's values by column name, as GetXMLValues reads them.</summary>
    Private Shared Function RowValues(header As String(), row As String()) As Hashtable
        Dim values As New Hashtable(StringComparer.InvariantCultureIgnoreCase)
        For i As Integer = 0 To header.Length - 1
            values(header(i)) = row(i)
        Next
        Return values
    End Function
End Class
