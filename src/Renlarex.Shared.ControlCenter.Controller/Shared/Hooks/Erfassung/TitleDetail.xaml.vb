' Shows the detail title list only for the Erfassung hook and keeps three of its columns sized to
' the list's width.
Imports System.Windows

Namespace [Shared].Hooks.Erfassung
Partial Class TitleDetail

    Private Sub ListViewSizeChanged(sender As Object, e As SizeChangedEventArgs)
        If TypeOf sender Is System.Windows.Controls.ListView Then
            Dim listView = DirectCast(sender, System.Windows.Controls.ListView)
            Dim listViewWidth As Double = listView.ActualWidth
            ' Each column gets the list width minus 70, so a width of 300 gives 230; at 70 or less
            ' the columns keep their old width, so no zero or negative width is set.
            If (listViewWidth > 70) Then
                AnzeigeA0Matchcode.Width = listViewWidth - 70
                AnzeigeBelegnummer.Width = listViewWidth - 70
                AnzeigeVorgangsnummer.Width = listViewWidth - 70
            End If
        End If
    End Sub

    Private Sub OnDataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        Dim dataEditPartVm = TryCast(e.NewValue, PartControls.DataEdit.View.DataEditPartViewModel)
        If dataEditPartVm IsNot Nothing AndAlso dataEditPartVm.HookName = "Erfassung" Then
            ' NaN restores automatic width, undoing the zero width set when another hook was shown
            ' before.
            TitleDetailHook.Width = Double.NaN
            TitleDetailHook.Visibility = Windows.Visibility.Visible
        Else
            ' With another hook or no view model, the list is Collapsed
            ' and gets zero width.
            TitleDetailHook.Width = 0
            TitleDetailHook.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub

End Class
End Namespace
