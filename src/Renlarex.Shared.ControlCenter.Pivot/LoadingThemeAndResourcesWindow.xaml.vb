''' <summary>
''' Window whose code only loads its XAML content on construction.
''' </summary>
Public Class LoadingThemeAndResourcesWindow
    Sub New()
        InitializeComponent()
    End Sub
End Class
