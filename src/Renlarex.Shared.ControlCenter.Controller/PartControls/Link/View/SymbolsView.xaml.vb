' Code-behind for the symbol layout of a link part. A button click passes the LinkModel from the
' button's Tag to the part's ExecuteLink and logs any failure. When the panel loads, it sets every
' symbol to the same width, using the widest child with a floor of 100, and stores that width in
' the part's MaxButtonWidth.
Imports Renlarex.Core.Logging

Namespace PartControls.Link.View
    Partial Friend Class SymbolsView
        Implements ILinkPartView

#Region "Members"
        '''<summary>
        ''' The link readonly part
        '''</summary>
        Private ReadOnly _part As LinkPartControl
#End Region '"Members"

#Region "Constructor"
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<param name="part">The link readonly part</param>
        Public Sub New(ByVal part As LinkPartControl)
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()

            If part Is Nothing Then
                Throw New ArgumentNullException("part")
            End If
            Me._part = part
        End Sub
#End Region '"Constructor"

#Region "Event Handler"
        '''<summary>
        ''' resize der Panels
        '''</summary>
        Private Sub SymbolsPanel_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
            Dim panel = DirectCast(sender, System.Windows.Controls.WrapPanel)
            ' The width starts again at 100 on every load, so it reflects this panel's children
            ' only. Unlike the list view, no margin is added.
            Me._part.MaxButtonWidth = 100
            For Each child As System.Windows.Controls.ContentPresenter In panel.Children
                Me._part.MaxButtonWidth = Math.Max(Me._part.MaxButtonWidth, child.ActualWidth)
            Next

            For Each child As System.Windows.Controls.ContentPresenter In panel.Children
                child.Width = Me._part.MaxButtonWidth
            Next
        End Sub

        '''<summary>
        ''' Handelt einen Click auf ein Symbol-Button
        '''</summary>
        Private Sub Button_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            Try
                Dim button = DirectCast(sender, System.Windows.Controls.Button)
                ' If the Tag is not a LinkModel the cast throws and the failure is only logged, so
                ' nothing is executed.
                Dim model = DirectCast(button.Tag, LinkModel)
                Me._part.ExecuteLink(model)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
#End Region '"Event Handler"
    End Class
End Namespace
