' Code-behind for the filter dialog's input view. It applies the theme before building the
' control, focuses the first visible entry box on load, and selects all of a box's text on focus
' so that typing replaces it.
Imports System.Windows
Imports System.Windows.Controls
Namespace [Shared].Dialogs.FilterConfiguration
    Partial Friend Class FilterConfiguratorView
        Inherits UserControl

        Public Sub New()
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
        End Sub

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
            ' The first filter value box takes precedence; the calculation box gets focus only
            ' when the first box is not visible.
            If TextBoxFilterValue1.Visibility = System.Windows.Visibility.Visible Then
                TextBoxFilterValue1.Focus()
            ElseIf TextBoxCalculationValue.Visibility = System.Windows.Visibility.Visible Then
                TextBoxCalculationValue.Focus()
            End If
        End Sub

        Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Dim txt As TextBox = CType(sender, TextBox)
            txt.SelectAll()
        End Sub

    End Class
End Namespace
