' Code-behind for the browser info visual, which shows the localized no-preview text after its
' markup is loaded.
Namespace [Shared].Graphics
    Partial Friend Class WebBrowserInfoGraphic

#Region "Konstruktor"
        ''' <summary>
        ''' Standard constructor.
        ''' </summary>
        Sub New()
            InitializeComponent()
            ' This must come after InitializeComponent, because the named text element is only
            ' created by the markup load.
            WebInfoInfoMessage.Text = My.Resources.WebBrowserNoPreview
        End Sub

#End Region

    End Class
End Namespace
