' Code-behind for a popup listing titles in a grid. The focused row follows the mouse, and a
' click, double-click or Enter picks it. Each handler records the outcome in _isAccept and closes
' the popup, and Closed then calls Accept or Abort on the view model. Escape or losing keyboard
' focus counts as a dismissal. While the popup is open, the shared
' DataControlBase.AllowInfiniteGridSize setting is switched on; it is switched off again on close.
Imports DevExpress.Xpf.Grid
Imports System.Windows.Controls.Primitives
Imports System.Windows

Namespace PartControls.DataEdit.Dialogs.MultiAccount

    Partial Friend Class MultiAccountSearch : Inherits Popup

        Private _isAccept As Boolean

        Public Sub New()
            ' This call is required by the designer.
            InitializeComponent()
        End Sub

        Public Property ViewModel() As MultiAccountSearchViewModel
            Get
                Return DataContext
            End Get
            Set(ByVal value As MultiAccountSearchViewModel)
                DataContext = value
            End Set
        End Property

        Private Sub TableView1_PreviewKeyDown(sender As Object, e As Input.KeyEventArgs) Handles TableView1.PreviewKeyDown
            If e.Key = Input.Key.Enter Then
                _isAccept = True

                IsOpen = False

                e.Handled = True
            End If

            If e.Key = Input.Key.Escape Then
                _isAccept = False

                IsOpen = False

                e.Handled = True
            End If
        End Sub

        Private Sub TableView1_RowDoubleClick(sender As Object, e As RowDoubleClickEventArgs) Handles TableView1.RowDoubleClick
            _isAccept = True

            IsOpen = False
        End Sub

        Private Sub TableView1_MouseMove(sender As Object, e As Input.MouseEventArgs) Handles TableView1.MouseMove
            ' CalcHitInfo maps the element under the pointer to a row handle. Invalid and
            ' auto-filter handles are skipped, so hovering over empty space or the filter row does
            ' not move focus.
            Dim hi = TableView1.CalcHitInfo(e.OriginalSource)

            If hi.RowHandle <> GridControl.InvalidRowHandle AndAlso
                    hi.RowHandle <> GridControl.AutoFilterRowHandle Then
                ' MoveFocusedRow takes a visible index rather than a handle, so the handle is
                ' converted first.
                Dim visibleIndex = DirectCast(TableView1.DataControl, GridControl).GetRowVisibleIndexByHandle(hi.RowHandle)

                TableView1.MoveFocusedRow(visibleIndex)
            End If
        End Sub

        Private Sub TableView1_MouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs) Handles TableView1.MouseLeftButtonUp
            ' A left-button release over the view accepts whichever row the last mouse move
            ' focused.
            _isAccept = True

            IsOpen = False
        End Sub

        Private Sub GridControl1_Loaded(sender As Object, e As RoutedEventArgs) Handles GridControl1.Loaded
            ' Focusing the grid lets its PreviewKeyDown receive Enter and Escape. The returned
            ' success flag is not used.
            Dim sc = GridControl1.Focus()
        End Sub

        Private Sub MultiAccountSearch_IsKeyboardFocusWithinChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs) Handles Me.IsKeyboardFocusWithinChanged
            If e.NewValue IsNot Nothing AndAlso TypeOf e.NewValue Is Boolean Then
                Dim hasFocus = CBool(e.NewValue)

                ' Focus leaving the popup, for example through a click elsewhere, closes it as a
                ' dismissal.
                If Not hasFocus Then
                    _isAccept = False

                    IsOpen = False
                End If
            End If
        End Sub

        Private Sub MultiAccountSearch_Closed(sender As Object, e As EventArgs) Handles Me.Closed
            ' AllowInfiniteGridSize is a static setting seen by all grids, so it is turned off
            ' here, whichever way the popup closed.
            DataControlBase.AllowInfiniteGridSize = False

            If _isAccept Then
                ViewModel.Accept()
            Else
                ViewModel.Abort()
            End If
        End Sub

        Private Sub MultiAccountSearch_Opened(sender As Object, e As EventArgs) Handles Me.Opened
            DataControlBase.AllowInfiniteGridSize = True
        End Sub
    End Class
End Namespace
