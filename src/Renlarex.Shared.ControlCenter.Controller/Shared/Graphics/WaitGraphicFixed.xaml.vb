' Code-behind for the fixed visual, which only loads its markup.
Namespace [Shared].Graphics
    Partial Friend Class WaitGraphicFixed
        Sub New()
            InitializeComponent()
        End Sub
    End Class
End Namespace
