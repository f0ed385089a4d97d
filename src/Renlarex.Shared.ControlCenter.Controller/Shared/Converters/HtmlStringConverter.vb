' Turns a syndication feed item into a FlowDocument for display. The summary text is used when
' present and not empty; otherwise the item's content is read as TextSyndicationContent. That HTML
' goes through HtmlToXamlConverter. The resulting XAML is loaded with XamlReader and styled with
' padding, font, theme font size and left alignment. Any failure along this path returns an empty
' string instead of a document.
Imports System.Windows.Data
Imports System.ServiceModel.Syndication
Imports Renlarex.Shared.Tools

Namespace [Shared].Converters
    Friend Class HtmlStringConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Try
                Dim syndicationItem As SyndicationItem = CType(value, SyndicationItem)

                Dim content As String = String.Empty

                ' A summary with empty text falls through to the content. If both are missing, an
                ' empty string is converted.
                If Not syndicationItem.Summary Is Nothing AndAlso syndicationItem.Summary.Text.Length > 0 Then
                    content = syndicationItem.Summary.Text
                ElseIf syndicationItem.Content IsNot Nothing Then
                    ' Content of any other syndication content type fails this cast and ends in
                    ' the catch block.
                    Dim tc As TextSyndicationContent = DirectCast(syndicationItem.Content, TextSyndicationContent)
                    content = tc.Text
                End If

                Dim xamlText As String = String.Empty
                xamlText = HtmlToXamlConverter.HtmlToXamlConverter.ConvertHtmlToXaml(content, True)

                ' The loaded XAML must have a FlowDocument as its root, or the cast fails and an
                ' empty string is returned.
                Dim flowDoc As System.Windows.Documents.FlowDocument = CType(
                        Windows.Markup.XamlReader.Load(
                        New Xml.XmlTextReader(New System.IO.StringReader(xamlText))), System.Windows.Documents.FlowDocument)
                flowDoc.PagePadding = New System.Windows.Thickness(5)
                flowDoc.FontFamily = New System.Windows.Media.FontFamily("Segoe UI Regular, Tahoma")
                ' The font size is read from the theme zoom setting on every conversion.
                flowDoc.FontSize = Theme.SilverGreen.Zoom.FontSize
                flowDoc.TextAlignment = Windows.TextAlignment.Left

                Return flowDoc
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Return String.Empty
        End Function
    End Class
End Namespace
