' Code-behind of the button presentation. Each button carries its LinkModel in Tag, and a click
' hands that model to the owning LinkPartControl's ExecuteLink. When the wrap panel loads, every
' button is widened to the widest one, and that width is stored on the part.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace PartControls.Link.View
    Partial Class ButtonsView
        Inherits UserControl
        Implements ILinkPartView

        Private _part As LinkPartControl

        Public Sub New(part As LinkPartControl)
            Call Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
            If part Is Nothing Then
                Throw New ArgumentNullException("part")
            End If
            _part = part
        End Sub

        ''' <summary>
        ''' Any failure, including a Tag that is not a LinkModel, is logged so it does not escape
        ''' the click handler.
        ''' </summary>
        Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
            Try
                Dim clickedButton As Button = CType(sender, Button)
                Dim model As LinkModel = CType(clickedButton.Tag, LinkModel)
                _part.ExecuteLink(model)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub ButtonPanel_Loaded(sender As Object, e As RoutedEventArgs)

            Dim buttonpanel As WrapPanel = CType(sender, WrapPanel)
            ' Reset to the default before measuring, so a width from an earlier load does not
            ' carry over. For example, widths 80, 140 and 95 give 140 for all buttons; if all are
            ' below 100, all get 100.
            _part.MaxButtonWidth = LinkPartControl.DefaultButtonWith

            ' Finde max. größe des buttons heraus 
            Dim btnPresenter As ContentPresenter
            ' Every child of the panel must be a ContentPresenter, or the cast of the loop
            ' variable throws.
            For Each btnPresenter In buttonpanel.Children
                _part.MaxButtonWidth = Math.Max(_part.MaxButtonWidth, btnPresenter.ActualWidth)
            Next

            ' verpasse allen buttons die gleiche Breite  
            For Each btnPresenter In buttonpanel.Children
                btnPresenter.Width = _part.MaxButtonWidth
            Next

        End Sub

    End Class

End Namespace
