Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' The table view of the multi-edit grid: it tells whether rows are selected (for row copy) and
    ''' loads the entries of a column whose data reference comes from a service when its combo box opens.
    ''' </summary>
    Friend Class MyTableView
        Inherits TableView

        Public Function HasSelectedRows() As Boolean
            Return Me.DataControl IsNot Nothing AndAlso Me.DataControl.GetSelectedRowHandles().Length > 0
        End Function

        ''' <summary>
        ''' Hides the forbidden columns again (a restored layout may have made them visible).
        ''' </summary>
        Public Sub RefreshColumnVisibility()
            If Me.Grid Is Nothing Then Return
            For Each col As GridColumn In Me.Grid.Columns
                Dim cvm As ColumnViewModel = TryCast(col.DataContext, ColumnViewModel)
                If cvm IsNot Nothing AndAlso cvm.IsForbidden Then
                    col.Visible = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reloads the column's entries and shows them in the opened combo box.
        ''' </summary>
        Public Async Sub LoadDynamicDataReference(columnViewModel As ColumnViewModel, comboEdit As ComboBoxEdit)
            Try
                Await columnViewModel.RefreshComboBoxEntriesAsync()
                comboEdit.ItemsSource = columnViewModel.ComboboxEntries
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

    End Class

End Namespace
