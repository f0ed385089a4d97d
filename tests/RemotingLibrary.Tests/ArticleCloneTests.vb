Imports RemotingLibrary

''' <summary>
''' The article clone of a remote SetData call (LibraryExposed.SetData with ItemTemplateFieldValue), begun behind
''' the licence check: a new number from the mask or the range, the template's fields, the given STANDARD_ and USER_
''' values, its variant and its suppliers.
''' </summary>
<Collection("ERP")>
Public Class ArticleCloneTests
    Implements IDisposable

    Private ReadOnly _erp As StandIns
    Private _core As sageOLApplicationHandler

    Public Sub New(erp As StandIns)
        _erp = erp
        _erp.Settings()
        _erp.Template()
    End Sub

    Private Function SetData(values As Hashtable) As Hashtable
        _core = _erp.LoggedIn()
        Dim answer As New Hashtable
        _core.Library.SetData(values, answer)
        Return answer
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _core?.LoginHandler.Logout()
    End Sub

    Private Sub AssertClonedFromTemplate(number As String)
        Using connection = _erp.Connect(), command As New SqlClient.SqlCommand(
            "SELECT a.Bezeichnung1, a.Bezeichnung2, a.USER_Farbe, v.Gewicht, l.Lieferant, l.Bestellnummer FROM KHKArtikel a " &
            "JOIN KHKArtikelVarianten v ON v.Artikelnummer = a.Artikelnummer AND v.Mandant = a.Mandant AND v.AuspraegungID = 0 " &
            "JOIN ELBELORArtikelLieferant l ON l.Artikelnummer = a.Artikelnummer AND l.Mandant = a.Mandant " &
            "WHERE a.Artikelnummer = @p0 AND a.Mandant = 1", connection)
            command.Parameters.AddWithValue("@p0", number)
            Using reader = command.ExecuteReader()
                Assert.True(reader.Read(), "no article " & number & " with its variant and supplier")
                Assert.Equal({"Geklont", "aus der Vorlage", "rot", "2.5", "70001", "B-17"},
                             {reader(0), reader(1), reader(2), CDec(reader(3)).ToString("0.##", Globalization.CultureInfo.InvariantCulture), reader(4), reader(5)})
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheCloneTakesTheNextNumberOfTheMask()
        ' The mask of the company is six characters (main-3-setup.sql): no other test makes numbers of six.
        _erp.Article("004711", "vorhanden", "", "")

        Dim answer = SetData(New Hashtable From {{"ItemTemplateFieldValue", "VORLAGE"}, {"STANDARD_Bezeichnung1", "Geklont"}, {"USER_USER_Farbe", "rot"}})

        Assert.True(0.Equals(answer("StatusCode")), CStr(answer("StatusMessage")))
        Assert.Equal("004712", answer("itemNewNumber"))
        AssertClonedFromTemplate("004712")
    End Sub

    <Fact>
    Public Sub TheCloneKeepsTheLetterPrefixOfTheMask()
        ' Seven characters, so its numbers stay out of the six-character mask of the test above.
        _erp.Execute("UPDATE KHKMandanten SET Wert = 'Mask:=AB#####' WHERE Eigenschaft = 10084 AND Mandant = 1")
        Try
            _erp.Article("AB00041", "vorhanden", "", "")

            Dim answer = SetData(New Hashtable From {{"ItemTemplateFieldValue", "VORLAGE"}, {"STANDARD_Bezeichnung1", "Geklont"}, {"USER_USER_Farbe", "rot"}})

            Assert.True(0.Equals(answer("StatusCode")), CStr(answer("StatusMessage")))
            Assert.Equal("AB00042", answer("itemNewNumber"))
            AssertClonedFromTemplate("AB00042")
        Finally
            _erp.Execute("UPDATE KHKMandanten SET Wert = 'Mask:=######' WHERE Eigenschaft = 10084 AND Mandant = 1")
        End Try
    End Sub

    <Fact>
    Public Sub TheCloneTakesTheFirstFreeNumberOfTheRange()
        For Each number In {"1000100", "1000101", "1000103"}
            _erp.Article(number, "vorhanden", "", "")
        Next

        Dim answer = SetData(New Hashtable From {{"ItemTemplateFieldValue", "VORLAGE#1000100#1000199"}, {"STANDARD_Bezeichnung1", "Geklont"}, {"USER_USER_Farbe", "rot"}})

        Assert.True(0.Equals(answer("StatusCode")), CStr(answer("StatusMessage")))
        Assert.Equal("1000102", answer("itemNewNumber"))
        AssertClonedFromTemplate("1000102")
    End Sub

    <Fact>
    Public Sub AMissingTemplateIsAnsweredWithItsMessage()
        Dim count As Object = _erp.Scalar("SELECT COUNT(*) FROM KHKArtikel")

        Dim answer = SetData(New Hashtable From {{"ItemTemplateFieldValue", "FEHLT#2000000#2000099"}})

        Assert.Equal(999, answer("StatusCode"))
        Assert.Contains("Vorlagenartikel 'FEHLT' konnte nicht gefunden werden!", CStr(answer("StatusMessage")))
        Assert.Equal(count, _erp.Scalar("SELECT COUNT(*) FROM KHKArtikel"))
    End Sub
End Class
