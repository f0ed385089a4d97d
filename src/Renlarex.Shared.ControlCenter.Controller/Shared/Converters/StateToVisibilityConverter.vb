' Turns a nested DialogState enum value into a Visibility for WPF bindings. The Layout state shows
' the element, and every other state collapses it. It uses the same declaring-class name test as
' the Boolean converter to pick which enum the value is unboxed as. Any exception, such as a null
' value or a top-level enum, yields Collapsed, and ConvertBack is a stub.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View

Namespace [Shared].Converters
    Friend Class StateToVisibilityConverter : Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Try
                ' Collapsed is the default, so an unrecognised declaring class or an unlisted
                ' state hides the element.
                Dim result As System.Windows.Visibility = Visibility.Collapsed
                ' The name of the declaring class decides the branch. A top-level type has no
                ' ReflectedType, and the resulting NullReferenceException is turned into Collapsed
                ' by the Catch.
                If (value.GetType.ReflectedType.Name.Equals("DataInfoPartViewModel")) Then
                    Dim state As DataInfoPartViewModel.DialogState = DirectCast(value, DataInfoPartViewModel.DialogState)
                    Select Case state
                        Case DataInfoPartViewModel.DialogState.Read
                            result = Visibility.Collapsed
                        Case DataInfoPartViewModel.DialogState.Layout
                            result = Visibility.Visible
                    End Select
                ElseIf (value.GetType.ReflectedType.Name.Equals("DataEditPartViewModel")) Then
                    ' The unqualified DialogState resolves to the DataEdit.View import, and the
                    ' edit view model's state is unboxed as that type.
                    Dim state As DialogState = DirectCast(value, DialogState)
                    Select Case state
                        Case DialogState.Create
                            result = Visibility.Collapsed
                        Case DialogState.Edit
                            result = Visibility.Collapsed
                        Case DialogState.Layout
                            result = Visibility.Visible
                    End Select
                ElseIf (value.GetType.ReflectedType.Name.Equals("MultiDataEditPartViewModel")) Then
                    ' The multi-edit view model shares the DataEdit.View DialogState mapping: only
                    ' Layout is Visible.
                    Dim state As DialogState = DirectCast(value, DialogState)
                    Select Case state
                        Case DialogState.Create
                            result = Visibility.Collapsed
                        Case DialogState.Edit
                            result = Visibility.Collapsed
                        Case DialogState.Layout
                            result = Visibility.Visible
                    End Select
                End If
                Return result
            Catch ex As Exception
                ' The fallback mirrors the default above, so an error and an unknown state look
                ' the same in the UI.
                Return Visibility.Collapsed
            End Try

        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' An empty string is returned on write-back, so the binding must not depend on
            ' ConvertBack.
            Return String.Empty
        End Function


    End Class
End Namespace
