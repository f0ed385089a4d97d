''' <summary>
''' The rules parseXML rests on for each BOM row: quantities of equal rows added up, rows left out
''' by the ignore settings, and target articles copied with their own children.
''' </summary>
Public Class ArticleInfoTests

    Public Sub New()
        ' GetAppSetting reads PriveTor.exe.config beside RemotingLibrary.dll (and PriveTor.exe).
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PriveTor.exe.config"),
            "<configuration><appSettings>" &
            "<add key=""sageOLArticleIgnoreVariable"" value=""Typ"" />" &
            "<add key=""sageOLArticleIgnoreValue"" value=""Normteil"" />" &
            "<add key=""sageOLArticleGlobalIgnoreFilters"" value=""Lager=0;Typ=Zukauf"" />" &
            "</appSettings></configuration>")
        sageOLApplicationTools.Reset()
        ' Field types as parseXML sets them from the header; no schema is read from SQL Server.
        sageOLApplicationTools.FieldInfo = New Dictionary(Of String, Dictionary(Of String, Integer))
        sageOLApplicationTools.FieldTypes = New Dictionary(Of String, Type) From {{"Menge", GetType(Decimal)}}
    End Sub

    Private Shared Function Row(number As String, quantity As String, Optional type As String = "", Optional lager As String = "1") As ArticleInfo
        Return New ArticleInfo(New Hashtable(StringComparer.InvariantCultureIgnoreCase) From {
            {"Artikelnummer", " " & number & " "}, {"Menge", quantity}, {"Typ", type}, {"Lager", lager}})
    End Function

    <Fact>
    Public Sub EqualRowsAddUpTheirQuantities()
        Dim first As ArticleInfo = Row("A100", "2")
        first.AddQuantityFromArticle(Row("A100", "3"))
        first.AddQuantityFromArticle(Row("A100", ""))

        Assert.Equal("A100", first.ArticleNumber)
        Assert.Equal(5D, Convert.ToDecimal(first.MetaData("Menge")))
    End Sub

    <Fact>
    Public Sub IgnoreSettingsMarkTheRows()
        Assert.True(Row("N1", "1", "normteil").Ignore)
        Assert.False(Row("N1", "1", "normteil").IgnoreArticleUpdate)
        Assert.True(Row("Z1", "1", "Zukauf").IgnoreArticleUpdate)
        Assert.True(Row("L1", "1", lager:="0").IgnoreArticleUpdate)

        Dim plain As ArticleInfo = Row("P1", "1", "Eigenteil")
        Assert.False(plain.Ignore OrElse plain.IgnoreArticleUpdate)
    End Sub

    <Fact>
    Public Sub ATargetCopyHasItsOwnNumberAndChildren()
        Dim main As New ArticleInfo(New Hashtable From {{"Artikelnummer", "M1"}, {"Menge", "1"}}, ArticleInfo.ArticleSyncType.MainArticle)
        main.ChildArticles = New List(Of ArticleInfo) From {Row("C1", "4")}

        Dim target As ArticleInfo = main.Clone("T9")
        target.ChildArticles(0).ArticleNumber = "R1"
        target.ChildArticles(0).MetaData("Menge") = "7"

        Assert.Equal("T9", target.ArticleNumber)
        Assert.Equal("T9", target.MetaData("Artikelnummer"))
        Assert.Equal("M1", main.MetaData("Artikelnummer"))
        Assert.Equal("C1", main.ChildArticles(0).ArticleNumber)
        Assert.Equal("4", main.ChildArticles(0).MetaData("Menge"))
    End Sub
End Class
