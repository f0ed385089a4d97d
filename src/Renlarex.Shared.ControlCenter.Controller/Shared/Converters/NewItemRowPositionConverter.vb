' Decides whether a DevExpress grid shows its new-item row. values(0) is a read-only flag and
' values(1) an insert-allowed flag; when they are unresolved (UnsetValue), they default to False
' and True. values(2) is an editable flag and can only make the grid read-only. A read-only grid
' never allows inserts. Example: (False, True, False) counts as read-only and gives None, and
' three unresolved values give Bottom.
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid
Imports System.Windows

Namespace [Shared].Converters
    Friend Class NewItemRowPositionConverter

        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert

            Try
                Dim isReadOnly As Boolean
                If values(0) Is DependencyProperty.UnsetValue Then
                    isReadOnly = False
                Else
                    isReadOnly = CBool(values(0))
                End If


                Dim allowInsert As Boolean
                If values(1) Is DependencyProperty.UnsetValue Then
                    allowInsert = True
                Else
                    allowInsert = CBool(values(1))
                End If


                ' values(2) is consulted only while values(0) says the grid is editable, so a
                ' read-only True from values(0) always wins.
                If Not isReadOnly AndAlso Not values(2) Is DependencyProperty.UnsetValue Then
                    isReadOnly = Not CBool(values(2))
                End If

                If isReadOnly Then
                    allowInsert = False
                End If

                Return If(allowInsert, NewItemRowPosition.Bottom, NewItemRowPosition.None)

            Catch ex As Exception
                Return NewItemRowPosition.Bottom
            End Try

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            Throw New System.NotSupportedException()
        End Function
    End Class
End Namespace
