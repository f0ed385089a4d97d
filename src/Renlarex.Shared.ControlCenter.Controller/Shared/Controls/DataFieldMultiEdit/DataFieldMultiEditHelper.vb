' Reports whether a row view model counts as using the standard template.
Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class DataFieldMultiEditHelper

        Public Shared Function RowHasStandardTemplate(rowVm As RowViewModel) As Boolean
            Dim hasStandardTemplate = True
            If rowVm.Template IsNot Nothing Then
                Dim keyValue As String = rowVm.Template.KeyValue
                ' A missing template or a null KeyValue both count as standard; only a non-null
                ' key other than Standard returns False.
                If keyValue IsNot Nothing AndAlso keyValue <> "Standard" Then
                    hasStandardTemplate = False
                End If
            End If

            Return hasStandardTemplate
        End Function

    End Class
End Namespace
