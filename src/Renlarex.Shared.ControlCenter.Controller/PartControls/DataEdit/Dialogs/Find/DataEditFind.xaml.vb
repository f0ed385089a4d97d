' Code-behind for a popup that shows a grid of fields and reports whether the user accepted or
' dismissed it. Key and double-click handlers only record the choice in isAccept and close the
' popup. The Closed handler then calls Accept or Abort on the view model, so a close that skips
' these handlers counts as a dismissal. When the grid loads, focus is moved to its search box.
Imports DevExpress.Xpf.Grid
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Editors
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Core
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports DevExpress.Data
Imports DevExpress.Xpf.Grid.TreeList
Imports System.Windows.Threading

Namespace PartControls.DataEdit.Dialogs.Find

    Partial Friend Class DataEditFind : Inherits Popup

        ''' <summary>
        ''' Starts False and is set just before each close. It is read once, in the Closed handler.
        ''' </summary>
        Private isAccept As Boolean

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Property ViewModel() As DataEditFindViewModel
            Get
                Return DataContext
            End Get
            Set(ByVal value As DataEditFindViewModel)
                DataContext = value
            End Set
        End Property

        Private Sub TableView1_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs) Handles TableView1.PreviewMouseDown
            If e.LeftButton = MouseButtonState.Pressed Then

            End If
        End Sub

        Private Sub TableView1_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles TableView1.PreviewKeyDown
            If e.Key = Key.Enter Then
                isAccept = True

                IsOpen = False

                ' Marking the key handled stops the grid from also acting on Enter.
                e.Handled = True
            End If

            If e.Key = Key.Escape Then
                isAccept = False

                IsOpen = False

                ' Escape closes without accepting and is kept from reaching the grid.
                e.Handled = True
            End If
        End Sub

        Private Sub TableView1_RowDoubleClick(sender As Object, e As RowDoubleClickEventArgs) Handles TableView1.RowDoubleClick
            isAccept = True

            IsOpen = False
        End Sub

        Private Sub DataEditFind_Closed(sender As Object, e As EventArgs) Handles Me.Closed
            If isAccept Then
                ViewModel.Accept()
            Else
                ViewModel.Abort()
            End If
        End Sub

        Private Sub Grid1_Loaded(sender As Object, e As RoutedEventArgs) Handles Grid1.Loaded
            Dim grid = DirectCast(sender, GridControl)
            ' Deferring to Input priority lets pending layout finish before the element named
            ' PART_SearchControl is looked up inside the grid.
            Dispatcher.BeginInvoke(New Action(Sub() UIHelper.SetFocusToElementname(grid, "PART_SearchControl")),
                                   DispatcherPriority.Input)

        End Sub
    End Class
End Namespace
