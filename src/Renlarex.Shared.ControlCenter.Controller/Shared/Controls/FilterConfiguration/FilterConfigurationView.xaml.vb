' Keeps a flyout toggle button and a filter popup in step with the view model. Checking or
' unchecking the button sets IsOpen, closing the popup unchecks the button, and opening it
' refreshes the maximum filter width. Every handler does nothing while no view model is set.
Imports System.Windows

Namespace [Shared].Controls.FilterConfiguration
Partial Class FilterConfigurationView

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Keeps no state of its own and reads and writes DataContext directly; reading fails if
    ''' DataContext holds some other type.
    ''' </summary>
    Public Property ViewModel As FilterConfigurationViewModel
        Get
            Return DirectCast(Me.DataContext, FilterConfigurationViewModel)
        End Get
        Set(value As FilterConfigurationViewModel)
            Me.DataContext = value
        End Set
    End Property

    Private Sub FlyoutButton_Checked(sender As Object, e As RoutedEventArgs)

        If (Me.ViewModel Is Nothing) Then
            Return
        End If

        Me.ViewModel.IsOpen = True
    End Sub


    Private Sub FlyoutButton_Unchecked(sender As Object, e As RoutedEventArgs)

        If (Me.ViewModel Is Nothing) Then
            Return
        End If

        Me.ViewModel.IsOpen = False
    End Sub

    Private Sub FilterPopup_Closed(sender As Object, e As EventArgs)

        If (Me.ViewModel Is Nothing) Then
            Return
        End If

        ' Unchecking here keeps the toggle button from staying checked after the popup closes by
        ' some other route.
        Me.FlyoutButton.IsChecked = False

    End Sub

    Private Sub FilterPopup_Opened(sender As Object, e As EventArgs)

        If (Me.ViewModel Is Nothing) Then
            Return
        End If

        ' Recalculated on every open, so the width matches the current layout rather than the
        ' layout at load time.
        Me.ViewModel.RefreshFilterConfigMaxWidth()

    End Sub

End Class
End Namespace
