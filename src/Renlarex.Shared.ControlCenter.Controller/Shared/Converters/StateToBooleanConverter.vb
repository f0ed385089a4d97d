' Turns a nested DialogState enum value into a Boolean for WPF bindings. The Layout state yields
' True, and Read, Create, Edit or any unlisted state yields False. The enum is identified by the
' name of the class that declares it, so the info and edit dialog enums are told apart before the
' unboxing cast. Any exception yields False, and ConvertBack is a stub.
Imports System.Globalization
Imports System.Windows.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View

Namespace [Shared].Converters
    Friend Class StateToBooleanConverter : Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Try
                ' Starting at False means an unlisted enum member falls through every Select Case
                ' and still converts to False.
                Dim result As Boolean = False
                ' ReflectedType is the declaring class of a nested enum. For a top-level type it
                ' is Nothing, and for a null value GetType throws; either exception lands in the
                ' Catch and yields False.
                If (value.GetType.ReflectedType.Name.Equals("DataInfoPartViewModel")) Then
                    Dim state As DataInfoPartViewModel.DialogState = DirectCast(value, DataInfoPartViewModel.DialogState)
                    Select Case state
                        Case DataInfoPartViewModel.DialogState.Read
                            result = False
                        Case DataInfoPartViewModel.DialogState.Layout
                            result = True
                    End Select
                ElseIf (value.GetType.ReflectedType.Name.Equals("DataEditPartViewModel")) Then
                    ' DialogState here is the enum brought in through the DataEdit.View import,
                    ' not the one nested in DataInfoPartViewModel.
                    Dim state As DialogState = DirectCast(value, DialogState)
                    Select Case state
                        Case DialogState.Create
                            result = False
                        Case DialogState.Edit
                            result = False
                        Case DialogState.Layout
                            result = True
                    End Select
                ElseIf (value.GetType.ReflectedType.Name.Equals("MultiDataEditPartViewModel")) Then
                    ' A MultiDataEditPartViewModel value is unboxed as the same DataEdit.View
                    ' DialogState and mapped exactly like the single edit case.
                    Dim state As DialogState = DirectCast(value, DialogState)
                    Select Case state
                        Case DialogState.Create
                            result = False
                        Case DialogState.Edit
                            result = False
                        Case DialogState.Layout
                            result = True
                    End Select
                End If
                Return result
            Catch ex As Exception
                ' Catching every exception means a wrong value type never breaks the binding; it
                ' simply reads as False.
                Return False
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Writing back through this converter gives the source an empty string, so the
            ' converter is only meaningful on one-way bindings.
            Return String.Empty
        End Function
    End Class
End Namespace
