Imports System.Windows.Data
Imports Renlarex.Shared.Tools

Namespace [Shared].Converters
    ''' <summary>
    ''' Turns bound HTML text into a FlowDocument for read-only display. ConvertBack never recovers
    ''' the HTML and gives String.Empty instead.
    ''' </summary>
    Friend Class HTMLToXAMLStringConverter
        Implements IValueConverter

        ''' <summary>
        ''' Returns a FlowDocument, or String.Empty for null, empty or unconvertible input.
        ''' </summary>
        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Try
                ' Any non-string value fails the cast and gives String.Empty.
                Dim htmlText As String = CType(value, String)

                Dim xamlText As String = String.Empty

                If String.IsNullOrEmpty(htmlText) Then
                    Return String.Empty
                End If

                ' The generated XAML is then parsed as markup. Any fault in the conversion or in
                ' the parse is caught below and shows as empty text.
                xamlText = HtmlToXamlConverter.HtmlToXamlConverter.ConvertHtmlToXaml(htmlText, True)

                ' The cast needs the root element of the parsed XAML to be a FlowDocument. Any
                ' other root throws, and the catch turns that into String.Empty.
                Dim flowDoc As System.Windows.Documents.FlowDocument = CType(
                    Windows.Markup.XamlReader.Load(
                    New Xml.XmlTextReader(New System.IO.StringReader(xamlText))), System.Windows.Documents.FlowDocument)
                ' These layout settings match HtmlStringConverter, so both render alike.
                flowDoc.PagePadding = New System.Windows.Thickness(5)
                flowDoc.FontFamily = New System.Windows.Media.FontFamily("Segoe UI Regular, Tahoma")
                ' The size is read from Theme.SilverGreen.Zoom each time the converter runs. A
                ' later change reaches this document only when the binding converts again.
                flowDoc.FontSize = Theme.SilverGreen.Zoom.FontSize
                flowDoc.TextAlignment = Windows.TextAlignment.Left

                Return flowDoc
            Catch ex As Exception
                ' Exceptions are swallowed here, so malformed HTML shows nothing instead of
                ' failing the binding.
                Return String.Empty
            End Try
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Return String.Empty
        End Function
    End Class
End Namespace
