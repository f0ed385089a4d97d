' Supplies DevExpress grids with column choosers that act as their own factories.
' ListColumnChooser exposes a control from the injected ListColumnChooserControl as its top
' container, while EmptyListColumnChooser exposes none. In both classes the grid's show, hide,
' state and destroy calls do nothing, so the chooser's display and state are not handled here.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Core

Namespace PartControls.List.View
    Public Class ListColumnChooser
        Implements IColumnChooser, IColumnChooserFactory

        Private ReadOnly Property IColumnChooser_TopContainer As UIElement Implements IColumnChooser.TopContainer
            Get
                ' The container is read at each access from the ColunmChooserControl of the
                ' instance passed to the constructor.
                Return _columnChooserControl.ColunmChooserControl
            End Get
        End Property

        Private ReadOnly _columnChooserControl As ListColumnChooserControl

        Public Sub New(ByVal columnChooserControl As ListColumnChooserControl)
            _columnChooserControl = columnChooserControl
        End Sub


        ''' <summary>
        ''' Show, Hide, ApplyState, SaveState and Destroy are empty, so the grid cannot open, close,
        ''' persist or tear down this chooser through them.
        ''' </summary>
        Private Sub IColumnChooser_Show() Implements IColumnChooser.Show

        End Sub

        Private Sub IColumnChooser_Hide() Implements IColumnChooser.Hide

        End Sub

        Private Sub IColumnChooser_ApplyState(ByVal state As IColumnChooserState) Implements IColumnChooser.ApplyState

        End Sub

        Private Sub IColumnChooser_SaveState(ByVal state As IColumnChooserState) Implements IColumnChooser.SaveState

        End Sub

        Private Sub IColumnChooser_Destroy() Implements IColumnChooser.Destroy

        End Sub

        ''' <summary>
        ''' The owner is ignored and the same instance is returned, so every request to this factory
        ''' gets one shared object.
        ''' </summary>
        Private Function IColumnChooserFactory_Create(ByVal owner As Control) As IColumnChooser Implements IColumnChooserFactory.Create
            Return Me
        End Function
    End Class

    Friend Class EmptyListColumnChooser
        Implements IColumnChooser, IColumnChooserFactory

        Private ReadOnly Property IColumnChooser_TopContainer As UIElement Implements IColumnChooser.TopContainer
            Get
                ' Returning Nothing gives the grid no chooser content to show.
                Return Nothing
            End Get
        End Property


        Private Sub IColumnChooser_Show() Implements IColumnChooser.Show

        End Sub

        Private Sub IColumnChooser_Hide() Implements IColumnChooser.Hide

        End Sub

        Private Sub IColumnChooser_ApplyState(ByVal state As IColumnChooserState) Implements IColumnChooser.ApplyState

        End Sub

        Private Sub IColumnChooser_SaveState(ByVal state As IColumnChooserState) Implements IColumnChooser.SaveState

        End Sub

        Private Sub IColumnChooser_Destroy() Implements IColumnChooser.Destroy

        End Sub

        ''' <summary>
        ''' As in ListColumnChooser, the factory returns itself whatever the owner is.
        ''' </summary>
        Private Function IColumnChooserFactory_Create(ByVal owner As Control) As IColumnChooser Implements IColumnChooserFactory.Create
            Return Me
        End Function
    End Class
End Namespace
