' Keeps a DevExpress GridControl's SelectedItems collection in step with its selected row handles,
' but only when the grid is bound to a server-mode source (IListSource or IListServer). Attaching
' subscribes to the grid's SelectionChanged event, and detaching removes that handler. Each
' event's handles are compared with the set handled last time. A Refresh rebuilds SelectedItems
' from every selected handle, while Add or Remove touches only the event's row. A NotLoadedObject
' row is requested through the DataController and applied in its callback, and thread-safe proxy
' rows are unwrapped first.
Imports System.ComponentModel
Imports DevExpress.Mvvm.UI.Interactivity
Imports DevExpress.Data
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.RealTimeData.Common


Namespace PartControls.List.Extensions
    Public Class DxGridControlServerModeSelectedItemsBehavior
        Inherits Behavior(Of GridControl)

        ''' <summary>
        ''' Holds the handles from the last handled event. Because it starts empty, a first event
        ''' whose selection is also empty is skipped as unchanged.
        ''' </summary>
        Private _lastRowHandles As Integer() = {}

        Protected Overrides ReadOnly Property AllowAttachInDesignMode() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Sub OnAttached()
            If _grid Is Nothing Then Return
            AddHandler _grid.SelectionChanged, AddressOf Grid_SelectionChanged
        End Sub

        Private ReadOnly Property _grid As GridControl
            Get
                Return AssociatedObject
            End Get
        End Property

        Protected Overrides Sub OnDetaching()
            If _grid Is Nothing Then Return

            RemoveHandler _grid.SelectionChanged, AddressOf Grid_SelectionChanged
        End Sub

        ''' <summary>
        ''' Turns a row handle into its data object. A NotLoadedObject is not stored as it is: the
        ''' row is requested again from the DataController, and the add or remove runs in the
        ''' callback, so it may finish after this event returns. Without a DataController the row is
        ''' used unchanged.
        ''' </summary>
        Private Shared Sub ProcessRow(ByVal Grid As GridControl, ByVal RowHandle As Integer, ByVal Action As CollectionChangeAction)
            Dim row As Object = Grid.GetRow(RowHandle)

            If Grid.DataController Is Nothing Then
                ProcessRow(Grid, row, Action)
            Else
                If TypeOf row Is NotLoadedObject Then
                    Grid.DataController.GetRow(RowHandle, Sub(Item) ProcessRow(Grid, Item, Action))
                Else
                    ProcessRow(Grid, row, Action)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Unwraps a ReadonlyThreadSafeProxyForObjectFromAnotherThread to the original row, so
        ''' SelectedItems holds the source object and not the proxy. Actions other than Add and
        ''' Remove change nothing.
        ''' </summary>
        Private Shared Sub ProcessRow(ByVal Grid As GridControl, ByVal Row As Object, ByVal action As CollectionChangeAction)
            Dim item As Object = If(TypeOf row Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread.ExtractOriginalRow(row), row)

            Select Case action
                Case CollectionChangeAction.Add
                    Grid.SelectedItems.Add(item)
                Case CollectionChangeAction.Remove
                    Grid.SelectedItems.Remove(item)
                Case Else
            End Select

        End Sub

        Private Sub Grid_SelectionChanged(ByVal sender As Object, ByVal e As GridSelectionChangedEventArgs)
            If _grid Is Nothing Then Return

            Dim isServerSource As Boolean = TypeOf _grid.ItemsSource Is IListSource OrElse TypeOf _grid.ItemsSource Is IListServer
            If isServerSource = False Then
                Return
            End If
            If _grid.SelectedItems Is Nothing Then
                Return
            End If


            Dim currentRowHandels As Integer() = _grid.GetSelectedRowHandles()

            ' The comparison depends on order, so handles {3,5} after {5,3} count as a change and
            ' are processed.
            If _lastRowHandles.SequenceEqual(currentRowHandels) Then Return

            Select Case e.Action
                Case CollectionChangeAction.Refresh
                    ' Refresh discards the whole collection and re-adds each currently selected
                    ' handle in order.
                    _grid.SelectedItems.Clear()
                    If currentRowHandels Is Nothing Then
                        Return
                    End If
                    For Each row As Integer In currentRowHandels
                        ProcessRow(_grid, row, CollectionChangeAction.Add)
                    Next

                Case CollectionChangeAction.Add, CollectionChangeAction.Remove
                    ProcessRow(_grid, e.ControllerRow, e.Action)
                Case Else
            End Select
            ' Stored after SelectedItems is updated, so the next event is compared with the
            ' handles just applied.
            _lastRowHandles = currentRowHandels
        End Sub
    End Class
End Namespace
