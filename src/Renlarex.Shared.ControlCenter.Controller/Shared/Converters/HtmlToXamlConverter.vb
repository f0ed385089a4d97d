Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace Global.Renlarex.Shared.Tools.HtmlToXamlConverter

    ''' <summary>
    ''' Turns the HTML of news items and text fields into XAML text: p, div, h1-h6 and li become
    ''' paragraphs (list items with a bullet), br a line break, b/strong, i/em and u bold, italic
    ''' and underlined runs, a with an absolute href a hyperlink. Other tags are dropped with their
    ''' text kept; script, style and head are dropped with their content. The result is a FlowDocument,
    ''' or a Section when asFlowDocument is False.
    ''' </summary>
    Friend NotInheritable Class HtmlToXamlConverter

        Private Const XamlNamespace As String = "http://schemas.microsoft.com/winfx/2006/xaml/presentation"

        Private Shared ReadOnly TokenPattern As New Regex("<!--.*?-->|<![^>]*>|<(script|style|head)\b.*?</\1\s*>|<(/?)([a-zA-Z][a-zA-Z0-9]*)([^>]*)>|[^<]+|<", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        Private Shared ReadOnly HrefPattern As New Regex("href\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase)
        Private Shared ReadOnly BlockTags As New HashSet(Of String)({"p", "div", "h1", "h2", "h3", "h4", "h5", "h6", "li", "ul", "ol", "table", "tr", "blockquote"})

        Private Sub New()
        End Sub

        Public Shared Function ConvertHtmlToXaml(htmlString As String, asFlowDocument As Boolean) As String
            Dim result As New IO.StringWriter()
            Using writer = XmlWriter.Create(result, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                writer.WriteStartElement(If(asFlowDocument, "FlowDocument", "Section"), XamlNamespace)
                Dim inParagraph = False
                Dim inlines As New Stack(Of String)

                For Each token As Match In TokenPattern.Matches(If(htmlString, String.Empty))
                    Dim tagName = token.Groups(3).Value.ToLowerInvariant()
                    Dim isEndTag = token.Groups(2).Value = "/"

                    If tagName = String.Empty Then
                        ' Text (a comment, declaration, script, style or head carries none).
                        If token.Value.StartsWith("<") AndAlso token.Value <> "<" Then Continue For
                        Dim text = Regex.Replace(WebUtility.HtmlDecode(token.Value), "\s+", " ")
                        If Not inParagraph AndAlso text.Trim().Length = 0 Then Continue For
                        StartParagraph(writer, inParagraph, Nothing)
                        writer.WriteString(text)

                    ElseIf BlockTags.Contains(tagName) Then
                        EndParagraph(writer, inParagraph, inlines)
                        If Not isEndTag AndAlso tagName.StartsWith("h") Then
                            StartParagraph(writer, inParagraph, tagName)
                        ElseIf Not isEndTag AndAlso tagName = "li" Then
                            StartParagraph(writer, inParagraph, Nothing)
                            writer.WriteString(ChrW(&H2022) & " ")
                        End If

                    ElseIf tagName = "br" Then
                        StartParagraph(writer, inParagraph, Nothing)
                        writer.WriteElementString("LineBreak", XamlNamespace, String.Empty)

                    Else
                        Dim element = GetInlineElement(tagName, token.Groups(4).Value)
                        If element Is Nothing Then Continue For
                        If isEndTag Then
                            ' Closes the innermost open inline of that kind and all inside it.
                            If Not inlines.Contains(element(0)) Then Continue For
                            Do
                                writer.WriteEndElement()
                            Loop Until inlines.Pop() = element(0)
                        Else
                            StartParagraph(writer, inParagraph, Nothing)
                            writer.WriteStartElement(element(0), XamlNamespace)
                            If element.Length > 1 Then writer.WriteAttributeString("NavigateUri", element(1))
                            inlines.Push(element(0))
                        End If
                    End If
                Next

                EndParagraph(writer, inParagraph, inlines)
                writer.WriteEndElement()
            End Using
            Return result.ToString()
        End Function

        ''' <summary>
        ''' The XAML element of an inline tag (with the link target for a), or Nothing for a tag
        ''' that is dropped.
        ''' </summary>
        Private Shared Function GetInlineElement(tagName As String, attributes As String) As String()
            Select Case tagName
                Case "b", "strong"
                    Return {"Bold"}
                Case "i", "em"
                    Return {"Italic"}
                Case "u"
                    Return {"Underline"}
                Case "a"
                    Dim href = HrefPattern.Match(attributes)
                    Dim uri As Uri = Nothing
                    If Uri.TryCreate(WebUtility.HtmlDecode(href.Groups(1).Value & href.Groups(2).Value & href.Groups(3).Value), UriKind.Absolute, uri) Then
                        Return {"Hyperlink", uri.AbsoluteUri}
                    End If
                    Return {"Span"}
            End Select
            Return Nothing
        End Function

        Private Shared Sub StartParagraph(writer As XmlWriter, ByRef inParagraph As Boolean, headingTag As String)
            If inParagraph Then Return
            writer.WriteStartElement("Paragraph", XamlNamespace)
            If headingTag IsNot Nothing Then
                ' h1 gets 24, h2 22 ... h6 14.
                writer.WriteAttributeString("FontWeight", "Bold")
                writer.WriteAttributeString("FontSize", (26 - 2 * Val(headingTag.Substring(1))).ToString(Globalization.CultureInfo.InvariantCulture))
            End If
            inParagraph = True
        End Sub

        Private Shared Sub EndParagraph(writer As XmlWriter, ByRef inParagraph As Boolean, inlines As Stack(Of String))
            If Not inParagraph Then Return
            While inlines.Count > 0
                inlines.Pop()
                writer.WriteEndElement()
            End While
            writer.WriteEndElement()
            inParagraph = False
        End Sub

    End Class

End Namespace
