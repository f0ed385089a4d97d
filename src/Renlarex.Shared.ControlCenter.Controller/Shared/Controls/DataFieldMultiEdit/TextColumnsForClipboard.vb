' Builds tab-separated plain text from the given grid rows, one line per row, optionally preceded
' by a line of column captions. Ordinary rows take the grid's display text for each visible
' column, and rich-text cells are converted to plain text. Rows with a template description write
' each visible label and value as a cell of its own. AddTextForClipboard shares an isFirst flag
' with its callers, so tabs appear only between cells.
Imports System.Text
Imports System.Collections.Generic
Imports System.Linq
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiEdit

Namespace [Shared].Controls.DataFieldMultiEdit

    Friend Class TextColumnsForClipboard

        Public Sub New(grid As MyGridControl, view As DevExpress.Xpf.Grid.TableView, vm As DataFieldMultiEditViewModel)
            _grid = grid
            _view = view
            _vm = vm
        End Sub

        Private _view As DevExpress.Xpf.Grid.TableView
        Private _vm As DataFieldMultiEditViewModel
        Private _grid As MyGridControl


        ''' <summary>
        ''' Every emitted line, including the last, ends with a line break. Skipped new-item and
        ''' invalid handles produce no line.
        ''' </summary>
        Public Function BuildText(rowHandles As IEnumerable(Of Integer), includeHeader As Boolean) As String
            Dim cellValues As New List(Of List(Of String))
            Dim columns = _view.VisibleColumns
            Dim cellValue As String = ""

            Dim sb As New StringBuilder()
            ' Row items are looked up through the view model set as the grid's DataContext.
            Dim vm = DirectCast(_grid.DataContext, DataFieldMultiEditViewModel)

            If includeHeader Then

                Dim isFirst As Boolean = True
                For Each column In _view.VisibleColumns
                    AddTextForClipboard(sb, column.HeaderCaption.ToString(), isFirst)
                Next
                sb.AppendLine()
            End If

            For Each handleInGridView In rowHandles
                If handleInGridView = DevExpress.Xpf.Grid.DataControlBase.NewItemRowHandle OrElse
                   handleInGridView = DevExpress.Xpf.Grid.DataControlBase.InvalidRowHandle Then
                    Continue For 'Führt in for-Schleife zu dem nächsten Schleifeninkrement
                End If
                Dim rowVM = vm.Items(_grid.GetListIndexByRowHandle(handleInGridView))

                If rowVM.TemplateDescription Is Nothing Then
                    Dim isFirst As Boolean = True
                    For Each column In _view.VisibleColumns
                        Dim field = rowVM.DataFields(column.Name)
                        cellValue = _grid.GetCellDisplayText(handleInGridView, column)
                        If TypeOf field Is DataFieldRtfBoxViewModel Then
                            ' The grid's display text of a rich-text field is RTF source, so it is
                            ' reduced to plain text before it is copied.
                            cellValue = Renlarex.Core.Tools.ConversionHelper.RtfToPlainText(cellValue)
                        End If

                        AddTextForClipboard(sb, cellValue, isFirst)
                    Next
                Else
                    BuildTextDataForClipboardNoneStandardTemplate(sb:=sb, rowVM:=rowVM)
                End If
                sb.AppendLine()
            Next
            Return sb.ToString()
        End Function


        ''' <summary>
        ''' A tab goes before every value except the first of a line. For example, a, b and c become
        ''' "a&lt;TAB&gt;b&lt;TAB&gt;c". Each caller starts a line with isFirst set to True.
        ''' </summary>
        Private Sub AddTextForClipboard(sb As StringBuilder, value As String, ByRef isFirst As Boolean)
            If Not isFirst Then
                sb.Append(Chr(9))
            End If
            sb.Append(value)
            isFirst = False
        End Sub

        ''' <summary>
        ''' Labels and values become separate cells, so a template row can have a different number
        ''' of cells than the header line.
        ''' </summary>
        Private Sub BuildTextDataForClipboardNoneStandardTemplate(sb As StringBuilder, rowVM As RowViewModel)
            Dim isFirst As Boolean = True
            For Each templateField In rowVM.TemplateDescription.TemplateFields

                If templateField.DataField.Visibility = Windows.Visibility.Visible Then
                    If templateField.LabelVisibility = Windows.Visibility.Visible Then
                        AddTextForClipboard(sb, templateField.Label, isFirst)
                    End If
                    AddTextForClipboard(sb, templateField.DataField.Value, isFirst)
                End If
            Next
        End Sub
    End Class


End Namespace
