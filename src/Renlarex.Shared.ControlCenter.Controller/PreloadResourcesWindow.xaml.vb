' Window that applies the SilverGreen theme, binds its grid to a one-item list and closes itself
' right after loading.
Imports System.Windows
Imports System.Collections.Generic

Partial Friend Class PreloadResourcesWindow
        Inherits Window

#Region "Public Constructors"

        Public Sub New()
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)

            InitializeComponent()
            grid.ItemsSource = New List(Of Item)(New Item() {New Item With {.Value = "someValue"}})
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Closing on Loaded means the themed controls are built and laid out once, but the window
        ''' stays open only briefly.
        ''' </summary>
        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            Me.Close()
        End Sub

#End Region

        Public Class Item
            Public Property Value As String
        End Class

    End Class
