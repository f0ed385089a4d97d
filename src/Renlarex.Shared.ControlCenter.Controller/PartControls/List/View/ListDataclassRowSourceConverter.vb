' Hands a list column's DataClassLookup to a multi-binding as the data class editor's item source.
Imports System.Globalization
Imports System.Windows.Data


Namespace PartControls.List.View
    Friend Class ListDataclassRowSourceConverter
        Implements IMultiValueConverter

        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IMultiValueConverter.Convert
            ' Only values(0) is read. A first value that is not a ListColumnViewModel yields
            ' Nothing, and an empty values array throws on the index.
            Dim columnModel As ListColumnViewModel = TryCast(values(0), ListColumnViewModel)
            If columnModel IsNot Nothing Then
                Return columnModel.DataClassLookup
            End If
            Return Nothing
        End Function

        Public Function ConvertBack(value As Object, targetTypes() As Type, parameter As Object, culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
