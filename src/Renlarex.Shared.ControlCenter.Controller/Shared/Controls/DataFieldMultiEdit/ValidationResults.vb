Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' The validation state of one row of the multi-edit grid: the error text of a cell is the error
    ''' message of the row's data field of that column.
    ''' </summary>
    Friend Class ValidationResults

        Private ReadOnly _row As RowViewModel

        Public Sub New(row As RowViewModel)
            _row = row
        End Sub

        Public Function GetError(propertyName As String) As String
            Dim field As DataFieldViewModel = Nothing
            If _row.DataFields IsNot Nothing AndAlso Not String.IsNullOrEmpty(propertyName) AndAlso _row.DataFields.TryGetValue(propertyName, field) Then
                Return If(String.IsNullOrEmpty(field.ErrorMessage), Nothing, field.ErrorMessage)
            End If
            Return Nothing
        End Function

    End Class

End Namespace
