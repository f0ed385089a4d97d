' On load, picks which title panel to show from the DataEditPartViewModel in DataContext: the
' Erfassung hook shows TitleHookBelegErfassung, and any other hook shows TitleHookCommon only in
' standalone mode. Without such a view model, visibility is left unchanged.
Imports System.Windows

Namespace [Shared].Hooks.Erfassung
Partial Class Title

    Private Sub OnLoaded(sender As Object, e As RoutedEventArgs)
        Dim dataEditPartVm = TryCast(DataContext, PartControls.DataEdit.View.DataEditPartViewModel)
        If dataEditPartVm IsNot Nothing Then
            If dataEditPartVm.HookName = "Erfassung" Then
                TitleHookBelegErfassung.Visibility = Windows.Visibility.Visible
                TitleHookCommon.Visibility = Windows.Visibility.Collapsed
            Else
                TitleHookBelegErfassung.Visibility = Windows.Visibility.Collapsed
                If dataEditPartVm.OpenMode = PartControls.DataEdit.View.DialogOpenMode.Standalone Then
                    TitleHookCommon.Visibility = Windows.Visibility.Visible
                Else
                    ' Hidden still reserves layout space, so the control's height is forced down
                    ' to 16 to keep the empty title small.
                    TitleHookCommon.Visibility = Windows.Visibility.Hidden
                    Me.Height = 16
                End If
            End If
        End If
    End Sub

End Class
End Namespace
