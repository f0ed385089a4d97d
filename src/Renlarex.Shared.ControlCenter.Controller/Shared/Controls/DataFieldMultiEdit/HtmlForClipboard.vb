' Renders the given grid rows as an HTML table for the clipboard, then fills the fixed-width
' offset header with byte positions measured in the finished text. BuildHtml drives the work: it
' maps each row handle to an item of the view model through the grid's list index. It emits one
' cell per visible column for ordinary rows, or one spanning cell built by
' BuildNoneStandardTemplate for rows that carry a template description. Every cell goes through
' CreateCell, which adds a border and an alignment chosen by the field's simple data type. Text
' values are HTML-encoded on the way in, while rich-text fields contribute their ContentHtml as
' live markup.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Xml
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiEdit

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' Builds the HTML clipboard form: a header with UTF-8 byte offsets, then a table wrapped in
    ''' fragment markers.
    ''' </summary>
    Friend Class HtmlForClipboard

        ''' <summary>
        ''' The grid maps row handles to list indexes and supplies display text, the view supplies
        ''' the visible columns and their order, and the view model supplies the row items and the
        ''' title.
        ''' </summary>
        Public Sub New(grid As MyGridControl, view As DevExpress.Xpf.Grid.TableView, vm As DataFieldMultiEditViewModel)
            _grid = grid
            _view = view
            _vm = vm
        End Sub

        Private _view As DevExpress.Xpf.Grid.TableView
        Private _vm As DataFieldMultiEditViewModel
        Private _grid As MyGridControl

        ''' <summary>
        ''' Rows are written in the order of rowHandles, and new-item and invalid handles are
        ''' skipped. When the view has no visible columns, the result is an empty string and no
        ''' header is built at all.
        ''' </summary>
        Public Function BuildHtml(rowHandles As IEnumerable(Of Integer), includeHeader As Boolean) As String
            Dim xmlBody As String = ""

            ' Besides the guard, the count becomes the colspan of template rows, so such a row
            ' spans the full table width.
            Dim columnCount As Integer = _view.VisibleColumns.Count
            If columnCount > 0 Then
                Dim html As New StringBuilder()
                Dim fontFamily As String = "Arial"
                'Template header
                html.AppendLine("StartHTML:0000000001")
                ' The four placeholders are ten digits each to match the D10 format used when they
                ' are replaced further down.
                html.AppendLine("EndHTML:0000000002")
                html.AppendLine("StartFragment:0000000003")
                html.AppendLine("EndFragment:0000000004")
                html.AppendLine("<html>")
                html.AppendLine("<head>")
                html.AppendLine("<title>" & WebUtility.HtmlEncode(_vm.TitleConfigured) & "</title>")
                ' The declared charset agrees with the UTF-8 byte counting that produces the
                ' header offsets.
                html.AppendLine("<meta charset='utf-8' />")
                html.AppendLine("</head>")
                html.AppendLine("<body>")
                html.AppendLine("<!--StartFragment-->")

                ' The right alignment here is only a default, because every td gets its own
                ' alignment from CreateHtmlCellStyle.
                html.AppendLine("<table style='width:100%;border: 1px solid black;border-collapse: collapse;color:#000000;vertical-align:middle;text-align:right;font-size:8.25pt;font-family:""Arial"";' cellspacing=""0"" cellpadding=""10"" border=""0"" >")

                If includeHeader Then
                    'Schlüsselzeile wiederholt sich auf Folgeseiten -> thead & display:table-header-group
                    html.AppendLine(vbTab & "<thead style='display: table-header-group'><tr >")
                    ' Captions are encoded so characters such as < or & in a caption stay text.
                    For Each column In _view.VisibleColumns
                        html.AppendLine(New String(vbTab, 2) & "<th style='border: 1px solid black;vertical-align:middle;text-align:center;'>" & WebUtility.HtmlEncode(column.HeaderCaption.ToString()) & "</th>")
                    Next
                    'End Schlüsselzeile
                    html.AppendLine(vbTab & "</tr></thead>")
                End If

                'Datensätze
                html.AppendLine(vbTab & "<tbody style='display: table-row-group'>")
                For Each handleInGridView In rowHandles
                    ' These two special handles have no entry in the bound list, so they are
                    ' dropped before the index lookup.
                    If handleInGridView = DevExpress.Xpf.Grid.DataControlBase.NewItemRowHandle OrElse
                       handleInGridView = DevExpress.Xpf.Grid.DataControlBase.InvalidRowHandle Then
                        Continue For 'Führt in for-Schleife zu dem nächsten Schleifeninkrement
                    End If

                    ' A row handle is a position in the grid's view, so the grid converts it to
                    ' the index in the bound list, and that index selects the row's item in
                    ' _vm.Items.
                    Dim rowVM = _vm.Items(_grid.GetListIndexByRowHandle(handleInGridView))
                    html.AppendLine(vbTab & "<tr>")
                    If rowVM.TemplateDescription Is Nothing Then

                        For Each column In _view.VisibleColumns
                            ' DataFields is keyed by the column Name, so each visible column needs
                            ' a field under the same name.
                            Dim field = rowVM.DataFields(column.Name)
                            Dim value As String = ""
                            ' Rich-text fields keep their HTML so the formatting survives the
                            ' paste, and that HTML is not encoded again.
                            If TypeOf field Is DataFieldRtfBoxViewModel Then
                                Dim fieldHtml As DataFieldRtfBoxViewModel = DirectCast(field, DataFieldRtfBoxViewModel)
                                value = fieldHtml.ContentHtml
                            Else
                                Select Case field.DataType
                                    Case RealTimeData.Common.Enumerations.DataTypeDataRecord.Decimal, RealTimeData.Common.Enumerations.DataTypeDataRecord.Currency
                                        ' Decimal and Currency are formatted from the raw value
                                        ' with the field's own decimal places rather than taken
                                        ' from the grid's display text.
                                        value = RealTimeData.Common.Utilities.Formatting.FormatDecimal(field.ValueObject, field.DecimalPlaces, True)
                                    Case RealTimeData.Common.Enumerations.DataTypeDataRecord.Date
                                        value = field.Value 'DAtePickerEdit: CultureInfo.CurrentUiCulture = > principle CurrentDateCulture
                                    Case Else
                                        ' All other types use exactly the text the grid shows in
                                        ' that cell.
                                        value = _grid.GetCellDisplayText(handleInGridView, column)

                                End Select

                                value = WebUtility.HtmlEncode(value)

                            End If
                            ' A span of 1 makes CreateCell leave out the colspan attribute.
                            CreateCell(html, field, value, 1)
                        Next
                    Else
                        ' The whole row becomes one cell; with four visible columns it carries
                        ' colspan='4'.
                        BuildNoneStandardTemplate(line:=html, rowVM:=rowVM, spanColumnCount:=columnCount)
                    End If
                    html.AppendLine(vbTab & "</tr>")
                Next
                html.AppendLine(vbTab & "</tbody>")

                html.AppendLine("</table>")

                'Template footer
                html.AppendLine("<!--EndFragment-->")
                html.AppendLine("</body>")
                html.AppendLine("</html>")

                'Update positions
                ' Each placeholder is replaced by as many ASCII digits, so the offsets taken from this
                ' one text stay valid.
                Dim text As String = html.ToString()
                ' StartHTML and StartFragment point just past "<html>" and the start marker, while
                ' EndHTML and EndFragment point where "</html>" and the end marker begin. With
                ' CRLF line ends, the four header lines take 20+18+24+22 characters plus 8 for
                ' line breaks, which is 92 bytes; adding the six bytes of "<html>" gives StartHTML
                ' 0000000098.
                html.Replace("0000000001", Utf8Offset(text, text.IndexOf("<html>") + "<html>".Length).ToString("D10"))
                html.Replace("0000000002", Utf8Offset(text, text.IndexOf("</html>")).ToString("D10"))
                html.Replace("0000000003", Utf8Offset(text, text.IndexOf("<!--StartFragment-->") + "<!--StartFragment-->".Length).ToString("D10"))
                html.Replace("0000000004", Utf8Offset(text, text.IndexOf("<!--EndFragment-->")).ToString("D10"))

                xmlBody = html.ToString()
            End If

            Return xmlBody

        End Function

        ''' <summary>
        ''' The header needs byte positions, but IndexOf returns UTF-16 character indexes. A "ü"
        ''' before the index counts as one character but two UTF-8 bytes, so the offset grows by one
        ''' for each such character.
        ''' </summary>
        Private Shared Function Utf8Offset(text As String, charIndex As Integer) As Integer
            Return Encoding.UTF8.GetByteCount(text.Substring(0, charIndex))
        End Function

        ''' <summary>
        ''' Joins the visible template fields with " | ". Each field with a visible label is written
        ''' as the encoded label, a colon unless the label already ends in one, a space, and then
        ''' the value. For example, fields Name = A&amp;B and Qty: = 3 become "Name: A&amp;amp;B |
        ''' Qty: 3". Hidden fields add neither text nor separator.
        ''' </summary>
        Private Sub BuildNoneStandardTemplate(line As StringBuilder, rowVM As RowViewModel, spanColumnCount As Integer)
            Dim templateLine As New StringBuilder
            For Each templateField In rowVM.TemplateDescription.TemplateFields

                If templateField.DataField.Visibility = Windows.Visibility.Visible Then
                    ' The separator is only written before a field that follows another, so the
                    ' line never starts with " | ".
                    If templateLine.Length > 0 Then
                        templateLine.Append(" | ")
                    End If

                    If templateField.LabelVisibility = Windows.Visibility.Visible Then
                        templateLine.Append(WebUtility.HtmlEncode(templateField.Label))
                        If Not templateField.Label.EndsWith(":") Then
                            templateLine.Append(":")
                        End If
                        templateLine.Append(" ")
                    End If

                    Dim value As String = templateField.DataField.Value
                    ' As in the column path, rich-text content is inserted as raw HTML, and only
                    ' plain values are encoded.
                    If TypeOf templateField.DataField Is DataFieldRtfBoxViewModel Then
                        Dim fieldHtml As DataFieldRtfBoxViewModel = DirectCast(templateField.DataField, DataFieldRtfBoxViewModel)
                        value = fieldHtml.ContentHtml
                    Else
                        ' This path has no Date case, so dates use the field's Value through Case
                        ' Else.
                        Select Case templateField.DataField.DataType
                            Case RealTimeData.Common.Enumerations.DataTypeDataRecord.Decimal, RealTimeData.Common.Enumerations.DataTypeDataRecord.Currency
                                value = RealTimeData.Common.Utilities.Formatting.FormatDecimal(templateField.DataField.ValueObject, templateField.DataField.DecimalPlaces, True)
                            Case Else
                                value = templateField.DataField.Value
                        End Select
                        value = WebUtility.HtmlEncode(value)
                    End If

                    templateLine.Append(value)
                End If
            Next
            ' The cell is typed as String, so it gets left alignment, and it spans all visible
            ' columns of the table.
            CreateCell(line, RealTimeData.Common.Enumerations.DataTypeSimple.String, templateLine.ToString(), spanColumnCount)
        End Sub

        ''' <param name="value">Transform in a html valid string</param>
        Private Sub CreateCell(line As StringBuilder, field As DataFieldViewModel, value As String, spanColumnCount As Integer)
            CreateCell(line, RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(field.DataType), value, spanColumnCount)
        End Sub
        ''' <summary>
        ''' The value is inserted unchanged, so callers must already have encoded it. An empty
        ''' colspan leaves extra spaces, as in "&lt;td  style='...' &gt;x&lt;/td&gt;", which HTML
        ''' ignores.
        ''' </summary>
        Private Sub CreateCell(line As StringBuilder, dataType As RealTimeData.Common.Enumerations.DataTypeSimple, value As String, spanColumnCount As Integer)
            Dim colSpan As String = ""
            If spanColumnCount > 1 Then
                colSpan = "colspan='" & spanColumnCount.ToString() & "' "
            End If
            Dim style As String = CreateHtmlCellStyle(dataType)
            ' The style always has content because the border is always appended, so every cell
            ' gets a style attribute.
            If style.Length > 0 Then style = " style=" & "'" & style & "'"
            line.AppendLine(String.Format(New String(vbTab, 2) & "<td {0} {1} >{2}</td>", colSpan, style, value))
        End Sub


        Private Function CreateHtmlCellStyle(field As DataFieldViewModel) As String
            Return CreateHtmlCellStyle(RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(field.DataType))
        End Function

        ''' <summary>
        ''' Every cell gets a black border and bottom vertical alignment. Boolean values are
        ''' centred, Decimal and Integer values are right-aligned, and every other type is
        ''' left-aligned.
        ''' </summary>
        Private Function CreateHtmlCellStyle(dataType As RealTimeData.Common.Enumerations.DataTypeSimple) As String
            Dim sb As New StringBuilder
            sb.Append(" border: 1px solid black; ")
            Select Case dataType
                Case RealTimeData.Common.Enumerations.DataTypeSimple.Boolean
                    sb.Append("vertical-align:bottom;text-align:center;")
                Case RealTimeData.Common.Enumerations.DataTypeSimple.Decimal, RealTimeData.Common.Enumerations.DataTypeSimple.Integer
                    sb.Append("vertical-align:bottom;text-align:right;")
                Case RealTimeData.Common.Enumerations.DataTypeSimple.String, RealTimeData.Common.Enumerations.DataTypeSimple.String, RealTimeData.Common.Enumerations.DataTypeSimple.String, RealTimeData.Common.Enumerations.DataTypeSimple.DateTime, RealTimeData.Common.Enumerations.DataTypeSimple.Date
                    sb.Append("vertical-align:bottom;text-align:left;")

                Case Else
                    sb.Append("vertical-align:bottom;text-align:left;")
            End Select
            Return sb.ToString
        End Function


        Private Const XMLNODE_STYLE As String = "Style"
        Private Const XMLNODE_NumberFormat As String = "NumberFormat"
        Private Const XMLATTRIBUTE_StyleID As String = "ss:StyleID"
        Private Const XMLNODE_TABLE As String = "Table"
        Private Const XMLNODE_ROW As String = "Row"
        Private Const ROOT_NAMESPACE As String = "urn:schemas-microsoft-com:office:spreadsheet"

    End Class


End Namespace
