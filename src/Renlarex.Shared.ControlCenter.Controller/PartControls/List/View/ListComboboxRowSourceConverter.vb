' Hands a list column's ComboboxEntries to a multi-binding as the combobox item source.
Imports System.Globalization
Imports System.Windows.Data

Namespace PartControls.List.View

    Friend Class ListComboboxRowSourceConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
            ' Only values(0) is read, so the other bound values matter only because a change in
            ' any of them makes the binding convert again. A non-column first value yields
            ' Nothing, and an empty array throws on the index.
            Dim columnModel As ListColumnViewModel = TryCast(values(0), ListColumnViewModel)
            If columnModel IsNot Nothing Then
                Return columnModel.ComboboxEntries
            End If
            Return Nothing
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
