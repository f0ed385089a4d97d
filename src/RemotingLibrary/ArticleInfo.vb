''' <summary>
''' Ein Artikel aus einer Stücklistenzeile der XML-Datei: die bereinigten Feldwerte (MetaData), die
''' Artikelnummer, die Rolle beim Abgleich und die Kennzeichen, ob er übergangen wird.
''' </summary>
Public Class ArticleInfo
    Implements ICloneable

    Enum ArticleSyncType
        MainArticle
        MainArticleChild
        TargetArticle
    End Enum

    Public Property ArticleNumber As String
    Public Property MetaData As Hashtable
    Public Property ArticleType As ArticleSyncType
    Public Property ChildArticles As New List(Of ArticleInfo)
    Public Property Fertigteil As Boolean
    Public Property RohTeilArtNumber As String

    ''' <summary>
    ''' Feld sageOLArticleIgnoreVariable hat den Wert sageOLArticleIgnoreValue: weder Artikel noch
    ''' Ressourcenposition werden geschrieben.
    ''' </summary>
    Public Property Ignore As Boolean

    ''' <summary>
    ''' Einer der Filter "Feld=Wert" aus sageOLArticleGlobalIgnoreFilters (durch ";" getrennt) trifft
    ''' zu: die Zeile wird ganz übergangen.
    ''' </summary>
    Public Property IgnoreArticleUpdate As Boolean

    Public Sub New(ByVal xmlValues As Hashtable)
        Me.New(xmlValues, ArticleSyncType.MainArticleChild)
    End Sub

    Public Sub New(ByVal xmlValues As Hashtable, ByVal articleType As ArticleSyncType)
        Me.ArticleType = articleType
        MetaData = sageOLApplicationTools.CleanXMLValues(xmlValues)
        ArticleNumber = Convert.ToString(MetaData(SageOLFieldNames.ArticleNumber))

        Dim ignoreVariable As String = sageOLApplicationHandler.GetAppSetting(SageOLSettingNames.SageOLArticleIgnoreVariable)
        If ignoreVariable <> String.Empty AndAlso MetaData.ContainsKey(ignoreVariable) Then
            Ignore = String.Compare(Convert.ToString(MetaData(ignoreVariable)).Trim, sageOLApplicationHandler.GetAppSetting(SageOLSettingNames.SageOLArticleIgnoreValue).Trim, True) = 0
        End If

        For Each filter As String In sageOLApplicationHandler.GetAppSetting(SageOLSettingNames.SageOLArticleGlobalIgnoreFilters).Split(";"c)
            Dim parts As String() = filter.Split(New Char() {"="c}, 2)
            If parts.Length = 2 AndAlso MetaData.ContainsKey(parts(0).Trim) AndAlso
                String.Compare(Convert.ToString(MetaData(parts(0).Trim)).Trim, parts(1).Trim, True) = 0 Then
                IgnoreArticleUpdate = True
            End If
        Next
    End Sub

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Zählt die Menge eines gleichen Artikels zur eigenen Menge hinzu (Konsolidierung).
    ''' </summary>
    Public Sub AddQuantityFromArticle(ByVal article As ArticleInfo)
        MetaData(SageOLFieldNames.Quantity) = (ToQuantity(MetaData(SageOLFieldNames.Quantity)) + ToQuantity(article.MetaData(SageOLFieldNames.Quantity))).ToString
    End Sub

    Private Shared Function ToQuantity(ByVal value As Object) As Decimal
        If value Is Nothing OrElse value.ToString.Trim = String.Empty Then Return 0D
        Return Convert.ToDecimal(value)
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim copy As New ArticleInfo With {
            .ArticleNumber = ArticleNumber,
            .MetaData = New Hashtable(MetaData, StringComparer.InvariantCultureIgnoreCase),
            .ArticleType = ArticleType,
            .Fertigteil = Fertigteil,
            .RohTeilArtNumber = RohTeilArtNumber,
            .Ignore = Ignore,
            .IgnoreArticleUpdate = IgnoreArticleUpdate}
        copy.ChildArticles = ChildArticles.Select(Function(child) DirectCast(child.Clone(), ArticleInfo)).ToList
        Return copy
    End Function

    ''' <summary>
    ''' Kopie für einen anderen Artikel (Zielartikel) mit derselben Stückliste.
    ''' </summary>
    Public Function Clone(ByVal newArticleNumber As String) As ArticleInfo
        Dim copy As ArticleInfo = DirectCast(Clone(), ArticleInfo)
        copy.ArticleNumber = newArticleNumber
        copy.MetaData(SageOLFieldNames.ArticleNumber) = newArticleNumber
        Return copy
    End Function

End Class
