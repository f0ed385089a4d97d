' Provides one shared RoutedCommand for opening the hamburger menu.
Imports System.Windows.Input

Namespace [Shared].Controls.DataFieldMultiEdit
    Class OpenHamburgerMenuCommand

        Public Shared OpenHamburgerMenu As New RoutedCommand

    End Class
End Namespace
