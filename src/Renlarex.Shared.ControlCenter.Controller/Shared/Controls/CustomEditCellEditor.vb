Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Core.Native
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.RichEdit
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit

Namespace [Shared].Controls
Public Class CustomEditCellEditor
    Inherits CellEditor

    ''' <summary>
    ''' While a rich-text editor is open, keys other than Escape and Tab are kept from the base cell
    ''' editor so the rich-text control handles them. The one exception is Enter with no modifiers
    ''' when MoveAfterEnter is set; that goes to the base and leaves the cell.
    ''' </summary>
    Protected Overrides Sub OnPreviewKeyDown(e As KeyEventArgs)
        Dim control As RichEditControl = TryCast(LayoutHelper.FindElement(Me, Function(element) TypeOf element Is RichEditControl), RichEditControl)
        If Not control Is Nothing AndAlso e.Key <> Key.Escape AndAlso e.Key <> Key.Tab Then
            Dim isMoveAfterEnter As Boolean
            If e.Key = Key.Enter OrElse e.Key = Key.Return Then
                ' Enter with any modifier never counts as move-after-enter, so it stays with the
                ' rich-text control.
                If Keyboard.Modifiers = ModifierKeys.None Then
                    If TypeOf DataContext Is EditGridCellData Then
                        Dim cellData = TryCast(DataContext, EditGridCellData)
                        If cellData IsNot Nothing Then
                            Dim columnModel = TryCast(cellData.Column.DataContext, ColumnViewModel)
                            If columnModel IsNot Nothing Then
                                isMoveAfterEnter = columnModel.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter
                            End If
                        End If
                    End If
                End If
            End If
            ' When the editor is not visible, every key goes to the base handling.
            If IsEditorVisible Then
                If (e.Key = Key.Enter OrElse e.Key = Key.Return) And Not isMoveAfterEnter Then
                    Return
                ElseIf Not ((e.Key = Key.Enter OrElse e.Key = Key.Return) And isMoveAfterEnter) Then
                    Return
                End If
            End If
        End If
        MyBase.OnPreviewKeyDown(e)
    End Sub

    Private Sub CustomEditCellEditor_PreviewLostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs) Handles Me.PreviewLostKeyboardFocus

        ' Im Zuge folgender Aufgabe (185612): MultiEdit im Pivot
        ' passiert es, dass im Pivot das Beenden des Editieren eines Datumfeldes zum Abbruch führt, sobald
        ' die Virtualisierung aktiv ist und solange die Höhe der Zeile nicht angepasst wurde. Die Ursache hierfür
        ' konnte nicht ermittelt werden. Glücklicherweise kann man in der Fehlermeldung erkennen, welchen
        ' Editor es eigentlich zu bedienen galt. Erst wenn man diesen als aktiv erkennt, kann ein post-editiren
        ' ausgelöst werden. Ist man erst dann nicht mehr in Editiermodus, gelingt es, das Problem zu umgehen.
        Dim activeEditor = TryCast(Me.CellData.View.ActiveEditor, SageDateEdit)
        ' Posting happens only when the view's active editor is a SageDateEdit. In every other
        ' case leaving the cell is unchanged.
        If Not activeEditor Is Nothing Then
            Me.CellData.View.PostEditor()
        End If
    End Sub
End Class
End Namespace
