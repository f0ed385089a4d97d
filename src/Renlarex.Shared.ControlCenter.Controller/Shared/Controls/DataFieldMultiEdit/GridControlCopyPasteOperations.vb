' Static clipboard and row operations for a DevExpress TableView in the list editor: copy, cut,
' paste, delete and select all. Cut chains a copy and then a delete marked as part of a cut.
' Delete passes the view model either the focused row's list index, or -1 when rows are selected.
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Helper pour l'editons de champs en version Liste
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class GridControlCopyPasteOperations

        ''' <summary>
        ''' The private constructor means the class is used only through its Shared members.
        ''' </summary>
        Private Sub New()

        End Sub

#Region "Clipboard Copy/Paste"

        ''' <summary>
        ''' Copie les lignes dans le presse papier.
        ''' </summary>
        ''' <param name="view"></param>
        ''' <remarks></remarks>
        Public Shared Sub CopyingRows(view As TableView)
            If view IsNot Nothing Then
                ' A selection wins over the focused row. With neither a selection nor a focused
                ' handle other than Integer.MinValue, nothing is copied.
                If view.Grid.SelectedItems.Count <> 0 Then
                    view.Grid.CopySelectedItemsToClipboard()
                Else
                    If view.FocusedRowHandle <> Integer.MinValue Then
                        view.Grid.CopyRowsToClipboard(New Integer() {view.FocusedRowHandle})
                    End If
                End If
            End If
        End Sub

        Private Sub ClipboardDataObject()

        End Sub

#End Region

#Region "Clipboard cut/paste"


        ''' <summary>
        ''' Copy/Remove Rows
        ''' </summary>
        ''' <param name="viewModel"></param>
        ''' <param name="view"></param>
        ''' <remarks></remarks>
        Public Shared Sub CutRows(viewModel As DataFieldMultiEditViewModel, view As TableView)
            CopyingRows(view)
            ' The copy must run before the delete, while the rows are still in the grid.
            DeleteRows(viewModel, view, True)
        End Sub

        Public Shared Sub PasteRows(view As TableView)
            ' The grid must be a MyGridControl; DirectCast throws for any other grid type.
            DirectCast(CObj(view.Grid), MyGridControl).PastingFromClipboardManual()
        End Sub

        Public Shared Sub DeleteRows(viewModel As DataFieldMultiEditViewModel, view As TableView, isCutOperation As Boolean)
            ' -1 is what DeleteRecord receives when the selection, not the focused row, drives the
            ' delete.
            Dim rowHandle As Integer = -1
            Dim gotOne As Boolean

            ' Unlike CopyingRows, there is no check for Nothing here, so view must be set.
            gotOne = view.Grid.SelectedItems.Count > 0
            If gotOne = False Then
                ' The excluded handles are Integer.MinValue and the value one above it; any other
                ' focused handle is converted.
                If view.FocusedRowHandle <> -2147483647 AndAlso view.FocusedRowHandle <> Integer.MinValue Then
                    ' The grid's row handle is turned into a position in the source list before it
                    ' reaches the view model.
                    rowHandle = view.Grid.GetListIndexByRowHandle(view.FocusedRowHandle)
                    gotOne = True
                End If
            End If

            If gotOne Then
                ' Nothing happens when there is no selection and no usable focused row.
                viewModel.DeleteRecord(rowHandle, isCutOperation)
            End If
        End Sub

#End Region

        Public Shared Sub SelectAll(view As TableView)
            view.Grid.SelectAll()
        End Sub


    End Class
End Namespace
