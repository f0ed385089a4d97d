' Hosts a hierarchical grid that shows the rows of a tree part and keeps it in step with the
' TreePartViewModel assigned through the ViewModel property. The view model drives the grid
' through events that the property setter subscribes to: data, selection, scroll-position and
' total-line refreshes, plus column and level queries. In the other direction, the grid's editor,
' drag-and-drop, keyboard, mouse and context-menu events become view-model calls. The button bars
' and the context menu are built from the part's function set, to which the view adds its own
' expand and collapse entries, and their enabled state is recomputed after selection and layout
' changes. The grid layout is restored from the metadata's configuration string on the first
' Loaded event only, and SaveConfig writes it back only after that point.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Threading

Imports DevExpress.Data
Imports DevExpress.Data.TreeList
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Core.Native
Imports DevExpress.Xpf.Core.Serialization
Imports DevExpress.Xpf.Grid.DragDrop
Imports DevExpress.Xpf.Grid.TreeList
Imports DevExpress.Xpf.Bars

Imports Renlarex.Core.Data
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager

Namespace PartControls.Tree.View
    Partial Friend Class TreePartView
        Inherits UserControl
        Implements IDisposable

#Region "Constants"

        ''' <summary>
        ''' Each name is used three ways: as the key of a function injected by ArrangeButtonBar, as
        ''' a case in ExecuteMenuFunction, and as a case in OnDynamicContextMenuButtonClick.
        ''' Renaming one of these strings changes all three paths at once.
        ''' </summary>
        Private Const ExpandAllName As String = "ExpandAll"
        Private Const CollapseAllName As String = "CollapseAll"

#End Region

#Region "Private fields"

        ''' <summary>
        ''' Set once by the constructor and read throughout for metadata, host, function manager,
        ''' service guid and the parent notifications. The constructor throws before assigning it
        ''' when no part is given.
        ''' </summary>
        Private ReadOnly _presenter As TreePartControl
        ''' <summary>
        ''' Tracks the columns that currently carry Column_OnAllowProperty. This keeps the
        ''' serializer handler attached once per column, lets it be detached when the column leaves
        ''' the grid, and lets Dispose detach it.
        ''' </summary>
        Private ReadOnly _columnsWithEvents As New List(Of DevExpress.Xpf.Grid.TreeListColumn)

        ''' <summary>
        ''' Looked up on every Loaded event and cleared on Unloaded. Its mouse-up handler ends the
        ''' click-for-dragging state and removes the drop adorner, wherever inside that grid the
        ''' button is released.
        ''' </summary>
        Private _controlCenterGrid As Grid
        ''' <summary>
        ''' Holds the cell value captured when an editor opens. It is passed as the old value to
        ''' UpdateDataEditFields and written back into the editor when a change is not applied. It
        ''' is reset when an editor is about to open and after one closes.
        ''' </summary>
        Private _currentValue As Object

        ''' <summary>
        ''' Set when OnShowingEditor cancels an editor only because the data or the selection is not
        ''' ready yet. OnVmEditDataLoaded checks it and reopens the editor once the edit data has
        ''' loaded.
        ''' </summary>
        Private _wasEditorRejected As Boolean
        ''' <summary>
        ''' Guards the one-time work of the first Loaded event. SaveConfig returns early until it is
        ''' set, so a layout that LoadConfig never restored is not written back into the metadata.
        ''' </summary>
        Private _loadedEventExecuted As Boolean
        ''' <summary>
        ''' Raised on every left mouse press in the tree, including presses the grid already marked
        ''' handled. It is lowered when the button is released over the control-center grid.
        ''' </summary>
        Private _hasClickedForDragging As Boolean
        ''' <summary>
        ''' DeleteDropAdorner removes the first adorner of this element and then clears the field.
        ''' While the field is Nothing, that method does nothing.
        ''' </summary>
        Private _previousAdornedElement As UIElement
        Private _isDisposed As Boolean

        ''' <summary>
        ''' Holds a row whose scroll-into-view request arrived before a grid node existed for it.
        ''' OnUserControlLoaded replays the request once on the first load and then clears the
        ''' field.
        ''' </summary>
        Private _shouldFocusRow As Row

        ''' <summary>
        ''' Created on each Loaded event. OnTreeNodeStartDrag fills it with the refusal message when
        ''' the view model rejects a drag, OnTreeListMouseMove moves it with the pointer while it is
        ''' enabled, and mouse-up or drag-leave closes it.
        ''' </summary>
        Private _cannotDragTooltip As Popup

        ''' <summary>
        ''' True while OnVmNeedsRefreshSelection rebuilds a multi-selection. UpdateTotalSummary
        ''' returns without work while this flag is set.
        ''' </summary>
        Private _blockTotalSummary As Boolean
        ''' <summary>
        ''' Read on mouse-up to turn a Ctrl+click on the selected row into a deselection.
        ''' </summary>
        Private _isCtrlPressed As Boolean

        ''' <summary>
        ''' Each drag-and-drop handler has its own re-entrancy flag. A handler sets its flag at the
        ''' start and resets it in its Finally block, and a nested call that finds the flag raised
        ''' returns at once.
        ''' </summary>
        Private _isDropping As Boolean
        Private _isEndingDrop As Boolean
        Private _isDragLeaving As Boolean
        Private _isDraggingOver As Boolean
        Private _isStartingDrag As Boolean

        Private Enum AdornerPositionEnum As Integer
            Top = 0
            Item = 1
            Bottom = 2
        End Enum

#End Region

#Region "Ctor"

        Public Sub New(part As TreePartControl)
            ' The theme resources are applied before InitializeComponent, so they are already
            ' available when the XAML content is built.
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()

            ' Limits the grid's height to the full height of the virtual screen, which spans all
            ' monitors. OnDisplaySettingsChanged applies the limit again when the display setup
            ' changes.
            treeListControl.MaxHeight = SystemParameters.VirtualScreenHeight
            ' Replaces the grid's built-in column chooser. Column selection is shown in the view's
            ' own side panel through ShowColumnConfig, and OnShowTreeMenu removes the matching
            ' header-menu entry.
            treeTableView.ColumnChooserFactory = New EmptyListColumnChooser()

            ' Runs on each later change to the column collection. It names the columns and
            ' attaches the serializer filter, and each time it walks the whole collection rather
            ' than only the changed items.
            AddHandler treeListControl.Columns.CollectionChanged, AddressOf SetColumnNamesAndEvents

            If part Is Nothing Then
                Throw New ArgumentNullException("part")
            Else
                _presenter = part

                ' Node images are turned on only when the metadata names an icon field. The
                ' selector receives that field name and the host to resolve each node's image.
                If Not String.IsNullOrWhiteSpace(part.MyMetadata.IconFieldName) Then
                    Me.TreeTableView.ShowNodeImages = True
                    Me.TreeTableView.NodeImageSelector = New TreeListImageSelector(part.MyMetadata.IconFieldName, part.Host)
                End If

                ' TreeListView-Anzeigefehler im Preview reparieren
                If _presenter.IsPreview Then
                    treeTableView.HorizontalScrollbarVisibility = ScrollBarVisibility.Hidden
                    treeTableView.VerticalScrollbarVisibility = ScrollBarVisibility.Hidden
                End If
            End If

            ' Passes the grid's current size to the part service registered under the part's
            ' service guid. Before the first layout pass, WPF reports an ActualWidth and
            ' ActualHeight of zero, and OnUserControlSizeChanged updates the value later.
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
            If service IsNot Nothing Then
                service.MaxSize = New Size(treeListControl.ActualWidth, treeListControl.ActualHeight)
            End If
        End Sub

#End Region

#Region "Properties"

#Region "ViewModel"

        ''' <summary>
        ''' Stored as the DataContext, so the getter returns Nothing whenever the DataContext holds
        ''' another type. Assigning the same instance again changes nothing. A new instance is first
        ''' detached from the old view model's events, then becomes the DataContext, then gets the
        ''' same handlers attached. Every AddHandler here has a matching RemoveHandler above it, so
        ''' any new event needs an entry in both lists.
        ''' </summary>
        Public Property ViewModel As TreePartViewModel
            Get
                Try
                    Return TryCast(DataContext, TreePartViewModel)
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                    Return Nothing
                End Try
            End Get
            Set
                Dim oldViewModel As TreePartViewModel = TryCast(DataContext, TreePartViewModel)
                If ReferenceEquals(oldViewModel, value) = False Then
                    If oldViewModel IsNot Nothing Then
                        RemoveHandler oldViewModel.EditDataFieldValueChanged, AddressOf OnVmEditDataFieldValueChanged
                        RemoveHandler oldViewModel.EditDataLoaded, AddressOf OnVmEditDataLoaded
                        RemoveHandler oldViewModel.EditDataLoading, AddressOf OnVmEditDataLoading
                        RemoveHandler oldViewModel.ExecuteFunctionRequested, AddressOf ExecuteFunction
                        RemoveHandler oldViewModel.SelectedItemChanged, AddressOf OnVmSelectedItemChanged
                        RemoveHandler oldViewModel.GetColumnInfos, AddressOf OnVmGetColumnInfos
                        RemoveHandler oldViewModel.GetCurrentLevel, AddressOf OnVmGetCurrentLevel
                        RemoveHandler oldViewModel.NeedsRefreshTotalLine, AddressOf OnVmNeedsTotalLineRefresh
                        RemoveHandler oldViewModel.NeedsRefresh, AddressOf OnVmNeedsRefresh
                        RemoveHandler oldViewModel.NeedsRefreshSelection, AddressOf OnVmNeedsRefreshSelection
                        RemoveHandler oldViewModel.NeedsRefreshScrollPosition, AddressOf OnVmNeedsRefreshScrollPosition

                        ' The selected-items collection is subscribed only if it exists at the
                        ' moment of assignment. This handler only updates the button bar in
                        ' multi-select mode.
                        If oldViewModel.SelectedItemsInternal IsNot Nothing Then
                            RemoveHandler oldViewModel.SelectedItemsInternal.CollectionChanged, AddressOf OnVmSelectedItemsChanged
                        End If
                    End If

                    DataContext = value

                    If value IsNot Nothing Then
                        AddHandler value.EditDataFieldValueChanged, AddressOf OnVmEditDataFieldValueChanged
                        AddHandler value.EditDataLoaded, AddressOf OnVmEditDataLoaded
                        AddHandler value.EditDataLoading, AddressOf OnVmEditDataLoading
                        AddHandler value.ExecuteFunctionRequested, AddressOf ExecuteFunction
                        AddHandler value.SelectedItemChanged, AddressOf OnVmSelectedItemChanged
                        AddHandler value.GetColumnInfos, AddressOf OnVmGetColumnInfos
                        AddHandler value.GetCurrentLevel, AddressOf OnVmGetCurrentLevel
                        AddHandler value.NeedsRefreshTotalLine, AddressOf OnVmNeedsTotalLineRefresh
                        AddHandler value.NeedsRefresh, AddressOf OnVmNeedsRefresh
                        AddHandler value.NeedsRefreshSelection, AddressOf OnVmNeedsRefreshSelection
                        AddHandler value.NeedsRefreshScrollPosition, AddressOf OnVmNeedsRefreshScrollPosition

                        If value.SelectedItemsInternal IsNot Nothing Then
                            AddHandler value.SelectedItemsInternal.CollectionChanged, AddressOf OnVmSelectedItemsChanged
                        End If

                        ' Runs after the DataContext is set, because InitSelectionMode reads the
                        ' view model through the ViewModel getter.
                        InitSelectionMode()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Brings a row requested by the view model into view. If a node exists, its ancestors are
        ''' expanded and the node is selected, scrolled to and focused. If no node exists, the row
        ''' is kept in _shouldFocusRow for the first Loaded event. The request is skipped while the
        ''' auto-filter row has focus, so it does not take focus away from the filter being typed.
        ''' </summary>
        Private Sub OnVmNeedsRefreshScrollPosition(sender As Object, e As EventArgs(Of Row))
            Try
                If ViewModel Is Nothing OrElse e.Value Is Nothing Then
                    Return
                End If

                If treeTableView.FocusedRowHandle = GridControl.AutoFilterRowHandle Then
                    Return
                End If

                ' The grid changes below run inside the scope returned by
                ' BeginIgnoreImplicietSelectionChanges. The Using block closes that scope even
                ' when an exception is thrown.
                Using imp = ViewModel.BeginIgnoreImplicietSelectionChanges(True)
                    Dim node = treeTableView.GetNodeByContent(e.Value)
                    If node IsNot Nothing AndAlso node.RowHandle <> DataControlBase.InvalidRowHandle Then
                        ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshScrollPosition"), ListPartHelper.ListLoggingType.SelectedItem, "Add focused handle for position {0}", node.RowHandle)
                        ' Expanding the ancestors comes before ScrollIntoView and the focus
                        ' change, because a node under a collapsed parent has no visible row to
                        ' scroll to.
                        ExpandNodeBottomUp(node, True)
                        treeListControl.SelectItem(node)
                        treeTableView.ScrollIntoView(node.RowHandle)
                        treeTableView.FocusedRowHandle = node.RowHandle
                    Else
                        _shouldFocusRow = e.Value
                    End If
                End Using
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Sets the node's expansion state and refreshes the grid. The node is then fetched again
        ''' by its row and the state is set a second time. With deep set, it recurses into the
        ''' children of the freshly fetched node, refreshing the whole grid again for each of them.
        ''' For example, a node with three descendants causes four RefreshData calls. Nodes whose
        ''' content is not a Row are left unchanged.
        ''' </summary>
        Private Sub ExpandNode(node As TreeListNode, expand As Boolean, deep As Boolean)
            Try
                If node IsNot Nothing Then
                    Dim nodeRow = TryCast(node.Content, Row)

                    If nodeRow Is Nothing Then
                        Return
                    End If

                    node.IsExpanded = expand

                    TreeListControl.RefreshData()

                    ' Die Node muss nach dem RefreshData neu geholt werden, sonst wird das Expand nicht vollzogen
                    node = treeTableView.GetNodeByContent(nodeRow)
                    node.IsExpanded = expand

                    If deep AndAlso node.HasChildren AndAlso node.Nodes IsNot Nothing Then
                        For Each childNode As DevExpress.Xpf.Grid.TreeListNode In node.Nodes
                            ExpandNode(childNode, expand, deep)
                        Next
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Walks up the ParentNode chain and gives every ancestor the requested state, leaving the
        ''' node itself unchanged. For example, for node C under B under root A, B and then A are
        ''' expanded, and C keeps its state. The walk stops at the root, whose ParentNode is
        ''' Nothing.
        ''' </summary>
        Private Sub ExpandNodeBottomUp(node As TreeListNode, expand As Boolean)
            Try
                If node IsNot Nothing AndAlso node.ParentNode IsNot Nothing Then
                    node.ParentNode.IsExpanded = expand

                    ExpandNodeBottomUp(node.ParentNode, expand)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Lets the view model prepare the node's row before it opens, then redraws only that row.
        ''' The expansion itself is never cancelled here.
        ''' </summary>
        Private Sub OnTreeNodeExpanding(sender As Object, e As TreeListNodeAllowEventArgs)
            Try
                If e Is Nothing OrElse e.Node Is Nothing Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                Dim nodeRow = TryCast(e.Node.Content, Row)

                If nodeRow Is Nothing Then
                    Return
                End If

                ViewModel.OnNodeExpanding(nodeRow)
                treeListControl.RefreshRow(e.Node.RowHandle)

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Copies the view model's selection onto the grid. It does nothing while the view model
        ''' reports that its own selection change is in progress, and nothing while the auto-filter
        ''' row has focus. Multi-select mode rebuilds the whole grid selection. Single-select mode
        ''' moves the focused row.
        ''' </summary>
        Private Sub OnVmNeedsRefreshSelection(sender As Object, e As EventArgs)
            Try
                If ViewModel Is Nothing Then
                    Return
                End If

                If ViewModel.IsSelectionChanging Then
                    Return
                End If

                If treeTableView.FocusedRowHandle = GridControl.AutoFilterRowHandle Then
                    Return
                End If

                Using imp = ViewModel.BeginIgnoreImplicietSelectionChanges(True)
                    If ViewModel.IsMultiselect Then
                        Dim selectedRows = ViewModel.SelectedItemsInternal
                        If selectedRows IsNot Nothing Then
                            ' The grid selection is cleared and rebuilt inside one
                            ' BeginSelection/EndSelection batch. Rows that have no grid node, or
                            ' whose node has an invalid handle, are skipped. The total-summary
                            ' block covers the whole batch.
                            _blockTotalSummary = True
                            treeListControl.BeginSelection()
                            treeListControl.UnselectAll()
                            For Each selectedRow As Row In selectedRows
                                Dim node = treeTableView.GetNodeByContent(selectedRow)
                                If node IsNot Nothing AndAlso node.RowHandle <> DataControlBase.InvalidRowHandle Then
                                    ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection"), ListPartHelper.ListLoggingType.SelectedItem, "Add focused handle for position {0}", node.RowHandle)
                                    treeListControl.SelectItem(node)
                                End If
                            Next
                            treeListControl.EndSelection()
                            _blockTotalSummary = False
                        End If
                    Else
                        ' In single-select mode the focused row follows SelectedItemInternal. If
                        ' that row has no node, the focus is cleared. The exception is a focused
                        ' row that ListPartHelper reports as not yet loaded; in that case the
                        ' current focus is kept.
                        Dim focusedRow = ViewModel.SelectedItemInternal
                        Dim node = treeTableView.GetNodeByContent(focusedRow)
                        If node IsNot Nothing AndAlso node.RowHandle <> DataControlBase.InvalidRowHandle Then
                            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection"), ListPartHelper.ListLoggingType.SelectedItem, "Reset focused handle to position {0}", node.RowHandle)
                            treeTableView.FocusedRowHandle = node.RowHandle
                        Else
                            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmNeedsRefreshSelection"), ListPartHelper.ListLoggingType.SelectedItem, "Set focused handle to InvalidRowHandle")
                            If focusedRow Is Nothing OrElse Not (ListPartHelper.IsNotLoadedRow(focusedRow)) Then
                                treeTableView.FocusedRowHandle = DataControlBase.InvalidRowHandle
                            End If
                        End If
                    End If
                End Using
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Reloads the grid data inside a selection batch. The Finally block ends the batch even
        ''' when RefreshData throws, so the grid is not left waiting for EndSelection.
        ''' </summary>
        Private Sub OnVmNeedsRefresh(sender As Object, e As EventArgs)
            Try
                ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmNeedsRefresh"), "DxRefreshData")

                treeListControl.BeginSelection()
                Try
                    treeListControl.RefreshData()
                Finally
                    treeListControl.EndSelection()
                End Try
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub OnVmNeedsTotalLineRefresh(sender As Object, e As EventArgs)
            ' Queued on the dispatcher at Render priority instead of running inline, so the
            ' summary update happens after the handler that asked for it has returned. Each
            ' request queues its own call.
            Dispatcher.BeginInvoke(DispatcherPriority.Render, New Action(AddressOf UpdateTotalSummary))
        End Sub

        ''' <summary>
        ''' Recalculates the grid's total line. It is skipped while a multi-selection rebuild holds
        ''' _blockTotalSummary, and also when no view model is assigned.
        ''' </summary>
        Private Sub UpdateTotalSummary()
            Try
                If _blockTotalSummary Then
                    Return
                End If

                If treeListControl IsNot Nothing Then
                    If ViewModel IsNot Nothing Then
                        If treeListControl IsNot Nothing Then
                            treeListControl.UpdateTotalSummary()
                        End If
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Exposes the view model's collection view. The result is Nothing when no view model is
        ''' assigned or when reading it fails.
        ''' </summary>
        Public ReadOnly Property Items As CollectionView
            Get
                Try
                    If ViewModel IsNot Nothing Then
                        Return ViewModel.ItemsSourceView
                    End If

                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Reduces the view-model selection to a category. The result is None when there is no view
        ''' model, the selection is flagged invalid, or the list is Nothing or empty. It is
        ''' SingleSelection for exactly one row and MultiSelection for two or more; three selected
        ''' rows, for example, give MultiSelection. Button enabling, the context menu and
        ''' AcceptSelectedRow all depend on this value.
        ''' </summary>
        Public ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
            Get
                Try
                    If ViewModel Is Nothing Then
                        Return ContextMenuManager.SelectionUnit.None
                    ElseIf Not ViewModel.IsSelectionValid Then
                        Return ContextMenuManager.SelectionUnit.None
                    ElseIf ViewModel.SelectedItems Is Nothing Then
                        Return ContextMenuManager.SelectionUnit.None
                    ElseIf ViewModel.SelectedItems.Count = 0 Then
                        Return ContextMenuManager.SelectionUnit.None
                    ElseIf ViewModel.SelectedItems.Count = 1 Then
                        Return ContextMenuManager.SelectionUnit.SingleSelection
                    Else
                        Return ContextMenuManager.SelectionUnit.MultiSelection
                    End If

                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try

                Return ContextMenuManager.SelectionUnit.None
            End Get
        End Property

#End Region

#Region "Public methodes"

#Region "IViewingPart Interface"

        ''' <summary>
        ''' Returns True only while the control's Content is a Grid named "TreePartControlGrid",
        ''' which means the XAML root is still in place. Any other content, or any exception, gives
        ''' False.
        ''' </summary>
        Public Function IsUpdatePossible() As Boolean
            Try
                If Not (TypeOf (Content) Is Grid) Then
                    Return False
                End If

                If TypeOf (Content) Is Grid AndAlso CType(Content, Grid).Name <> "TreePartControlGrid" Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False
        End Function

        Public Sub UpdatePartialBefore()
        End Sub

        ''' <summary>
        ''' Moves keyboard focus to a column by field name. The name must match, case-insensitively,
        ''' both a view-model column and a grid column. Only when both match does the grid get focus
        ''' and make the column current, and handled becomes True only in that case. Empty names and
        ''' a missing view model leave handled unchanged.
        ''' </summary>
        Public Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean)
            Try
                If String.IsNullOrEmpty(fieldName) Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                If Not ViewModel.Columns.Any(CType(Function(column As ListColumnViewModel) String.Equals(column.Name, fieldName, StringComparison.OrdinalIgnoreCase), System.Func(Of Renlarex.Shared.ControlCenter.Controller.PartControls.List.View.ListColumnViewModel, Boolean))) Then
                    Return
                End If

                If treeListControl.Columns Is Nothing Then
                    Return
                End If

                If Not treeListControl.Columns.Any(CType(Function(column As DevExpress.Xpf.Grid.TreeListColumn) String.Equals(column.Name, fieldName, StringComparison.OrdinalIgnoreCase), System.Func(Of DevExpress.Xpf.Grid.TreeListColumn, Boolean))) Then
                    Return
                End If

                treeListControl.Focus()
                treeListControl.CurrentColumn = treeListControl.Columns(fieldName)
                handled = True
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "IRefreshing Interface"

        ''' <summary>
        ''' Rebuilds both button bars first, optionally reloads the data through the view model, and
        ''' then recalculates which buttons are enabled for the current selection.
        ''' </summary>
        Public Sub Refresh(refreshData As Boolean)
            Try
                Me.ArrangeButtonBar()

                If refreshData Then
                    ViewModel.RefreshData()
                End If

                UpdateButtonBar()

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Only the first row of the query result is passed on, together with the primary-key
        ''' segments. A missing or empty result, or a missing view model, changes nothing.
        ''' </summary>
        Public Sub UpdateSelectedItem(data As DataQueryResult, primKeySegments As NamedParameters)
            Try
                If data Is Nothing Then
                    Return
                End If

                If data.Rows Is Nothing Then
                    Return
                End If

                If data.Rows.Count = 0 Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                ViewModel.OnEditDataUpdate(data.Rows.First, primKeySegments)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Inserts the first row of the result through the view model and then selects that row.
        ''' The row must be a DataContainer; otherwise the DirectCast throws and the exception is
        ''' logged after the insert has already happened.
        ''' </summary>
        Public Sub InsertNewItemManual(data As DataQueryResult)
            Try
                If data Is Nothing Then
                    Return
                End If

                If data.Rows Is Nothing Then
                    Return
                End If

                If data.Rows.Count = 0 Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                ViewModel.OnEditDataInsert(data.Rows.First, True, True)
                ViewModel.SelectItem(DirectCast(data.Rows.First, DataContainer), True)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Forwards the delete to the view model. Without a view model it does nothing.
        ''' </summary>
        Public Sub DeleteItemManual()
            Try
                If ViewModel Is Nothing Then
                    Return
                End If

                ViewModel.OnEditDataDelete()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Selects a row by field-name/value pairs. The result is False when there is no view model
        ''' or when the call throws.
        ''' </summary>
        Public Function SelectItemManual(values As Dictionary(Of String, String)) As Boolean
            Try
                If ViewModel Is Nothing Then
                    Return False
                End If

                Return ViewModel.SelectItem(values)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Same as the dictionary overload, but for a given data container; silent is passed to the
        ''' view model unchanged.
        ''' </summary>
        Public Function SelectItemManual(data As DataContainer, silent As Boolean) As Boolean
            Try
                If ViewModel Is Nothing Then
                    Return False
                End If

                Return ViewModel.SelectItem(data, silent)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the view model's selected rows, or a new empty list when no view model is
        ''' assigned or reading fails.
        ''' </summary>
        Public Function GetSelectedRows() As List(Of Row)
            Try
                If ViewModel IsNot Nothing Then
                    Return ViewModel.SelectedItems
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return New List(Of Row)
        End Function

        ''' <summary>
        ''' Clears the selection through the view model; without a view model it does nothing.
        ''' </summary>
        Public Sub ResetSelection()
            Try
                If ViewModel Is Nothing Then
                    Return
                End If

                ViewModel.RemoveSelection()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "InterfaceIConfig"

        ''' <summary>
        ''' Called once from the first Loaded event. A non-blank ConfigString is turned into UTF-8
        ''' bytes and restored as the grid layout. A blank string keeps the layout defined in XAML,
        ''' and the timing log then notes that no configuration exists. The search-box visibility
        ''' comes from the view model. Inside a data-edit parent, the parent is asked to show or
        ''' hide its search box; otherwise the view's own box is set.
        ''' </summary>
        Private Sub LoadConfig()
            Try
                If ViewModel Is Nothing Then
                    Return
                End If

                If ViewModel.Metadata Is Nothing Then
                    Return
                End If

                Dim timer = HighResolutionTimer.Now

                If Not String.IsNullOrWhiteSpace(ViewModel.Metadata.ConfigString) Then
                    Using layoutStream As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(ViewModel.Metadata.ConfigString))
                        layoutStream.Seek(0, SeekOrigin.Begin)
                        treeListControl.RestoreLayoutFromStream(layoutStream)
                    End Using
                End If

                TraceLog.Logger.LogTime(
                    "ListPartView_LoadConfig",
                    timer,
                    String.Format("Part='{0}'", ViewModel.Metadata.KeyValue) +
                        If(String.IsNullOrWhiteSpace(ViewModel.Metadata.ConfigString),
                        " - Keine Konfiguration vorhanden",
                        ""))

                ' Collapsed is the default; the box becomes Visible only when the view model's
                ' ShowSearchControl is True.
                Dim searchVisibility = Visibility.Collapsed
                If ViewModel.ShowSearchControl Then
                    searchVisibility = Visibility.Visible
                End If

                If ViewModel.HasDataEditParent Then
                    _presenter.RaiseShouldParentShowSearchControl(New VisibilityEventArgs() With {
                        .NewVisibility = searchVisibility
                        })
                Else
                    searchControl.Visibility = searchVisibility
                End If

                ' The search box gets no close button of its own. It is shown or hidden only
                ' through ShowSearchControl and LoadConfig.
                searchControl.ShowCloseButton = False
                UpdateButtonBar()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Saves the column infos through the view model and serializes the grid layout into a
        ''' UTF-8 string. It does nothing before the first load has run. The metadata is updated and
        ''' flagged as changed when the string differs from the stored one or when changes were
        ''' already flagged. For example, an identical string with HasChanges False leaves the
        ''' metadata untouched.
        ''' </summary>
        Public Sub SaveConfig()
            Try
                If Not _loadedEventExecuted Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                If ViewModel.Metadata Is Nothing Then
                    Return
                End If

                ViewModel.SaveColumnInfos()

                Using layoutStream As New MemoryStream()
                    treeListControl.SaveLayoutToStream(layoutStream)
                    ' The stream's position is at its end after SaveLayoutToStream, so without
                    ' rewinding, ReadToEnd would return an empty string.
                    layoutStream.Seek(0, SeekOrigin.Begin)

                    Dim reader As New StreamReader(layoutStream, System.Text.Encoding.UTF8)
                    Dim data = reader.ReadToEnd()
                    If ViewModel.Metadata.HasChanges OrElse Not String.Equals(data, ViewModel.Metadata.ConfigString) Then
                        ViewModel.Metadata.ConfigString = data
                        ViewModel.Metadata.HasChanges = True
                    End If
                End Using
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "IListTable Interface"

        ''' <summary>
        ''' Flips the total-line flag instead of setting it, so two calls restore the original
        ''' state. The button bar is updated afterwards to reflect the new state.
        ''' </summary>
        Public Sub ShowTotalSummaries()
            If ViewModel Is Nothing Then
                Return
            End If

            ViewModel.IsTotalSummaryVisible = Not ViewModel.IsTotalSummaryVisible

            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Flips the auto-filter-row flag in the view model and refreshes the button states.
        ''' </summary>
        Public Sub ToggleAutoFilterRow()
            If ViewModel Is Nothing Then
                Return
            End If

            ViewModel.IsAutoFilterRowVisible = Not ViewModel.IsAutoFilterRowVisible

            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Toggles the search box. Inside a data-edit parent, the parent is only notified, with
        ''' plain EventArgs rather than a target visibility, and decides what to show. Otherwise the
        ''' view switches its own box. The view model's flag is flipped in both cases, so it is
        ''' saved even when only the parent's box changed.
        ''' </summary>
        Public Sub ShowSearchControl()
            If ViewModel Is Nothing Then
                Return
            End If

            If ViewModel.HasDataEditParent Then
                _presenter.RaiseShouldParentShowSearchControl(New EventArgs())
            Else
                If searchControl.Visibility = Visibility.Visible Then
                    searchControl.Visibility = Visibility.Collapsed
                Else
                    searchControl.Visibility = Visibility.Visible
                End If
            End If

            ViewModel.ShowSearchControl = Not ViewModel.ShowSearchControl
            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Toggles the side panel that acts as the column chooser. When shown, it gets a 200-pixel
        ''' column and its splitter. Its header is given the height of the grid's header panel,
        ''' found by the template part name PART_HeadersPanel; if that part is not found, the header
        ''' keeps its previous height. When hidden, the column shrinks to zero width and the panel
        ''' and splitter collapse.
        ''' </summary>
        Public Sub ShowColumnConfig()
            Try
                If ViewModel IsNot Nothing Then
                    ViewModel.IsColumnChooserVisible = Not ViewModel.IsColumnChooserVisible
                    If ViewModel.IsColumnChooserVisible Then
                        Dim headersPanel = TryCast(LayoutHelper.FindElementByName(treeListControl, "PART_HeadersPanel"), ContentPresenter)
                        If headersPanel IsNot Nothing Then
                            ColumnChooserHeader.Height = headersPanel.ActualHeight
                        End If
                        ColumnChooserColumn.Width = New GridLength(200, GridUnitType.Pixel)
                        ColumnChooserSplitter.Visibility = Visibility.Visible
                        ColumnChooserGrid.Visibility = Visibility.Visible
                    Else
                        ColumnChooserColumn.Width = New GridLength(0, GridUnitType.Pixel)
                        ColumnChooserSplitter.Visibility = Visibility.Collapsed
                        ColumnChooserGrid.Visibility = Visibility.Collapsed
                    End If

                    UpdateButtonBar()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#End Region

#Region "Private methodes"

#Region "Register/unregister events"

        ''' <summary>
        ''' Called on every Loaded event. Each handler is removed before it is added, so repeated
        ''' loads do not attach duplicates. The mouse-down handler is added with handledEventsToo
        ''' set to True, so it still fires when the grid has already handled the press. SystemEvents
        ''' is a static event that keeps this view reachable until UnregisterEventHandlers removes
        ''' the handler.
        ''' </summary>
        Private Sub RegisterEventHandlers()
            treeListControl.RemoveHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown))
            treeListControl.AddHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown), True)

            RemoveHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged
            AddHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged

            If _controlCenterGrid IsNot Nothing Then
                Mouse.RemoveMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
                Mouse.AddMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
            End If
        End Sub

        ''' <summary>
        ''' Renews the height limit set in the constructor whenever the display configuration
        ''' changes.
        ''' </summary>
        Private Sub OnDisplaySettingsChanged(sender As Object, e As EventArgs)
            treeListControl.MaxHeight = SystemParameters.VirtualScreenHeight
        End Sub

        ''' <summary>
        ''' Mirror of RegisterEventHandlers, called on Unloaded. The control-center grid handler can
        ''' only be removed while the grid reference is still set, which is why the Unloaded handler
        ''' clears that field only after this call.
        ''' </summary>
        Private Sub UnregisterEventHandlers()
            RemoveHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged
            treeListControl.RemoveHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown))

            If _controlCenterGrid IsNot Nothing Then
                Mouse.RemoveMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Because ShowColumnConfig toggles, calling it from the panel's close action while the
        ''' panel is visible hides it.
        ''' </summary>
        Private Sub HideColumnConfig(sender As Object, e As RoutedEventArgs)
            ShowColumnConfig()
        End Sub

#Region "SetColumnNamesAndEvents"

        ''' <summary>
        ''' For Add, Replace and Reset, every column in the collection gets a name if it has none,
        ''' and columns not yet tracked get the serializer filter. For every kind of change, tracked
        ''' columns that are no longer in the collection lose the filter and are dropped from
        ''' tracking. Columns to drop are first collected in a separate list, because removing items
        ''' from _columnsWithEvents while enumerating it would throw.
        ''' </summary>
        Private Sub SetColumnNamesAndEvents(sender As Object, e As Specialized.NotifyCollectionChangedEventArgs)
            Dim columnCol = TryCast(sender, IList(Of DevExpress.Xpf.Grid.TreeListColumn))
            If columnCol Is Nothing Then
                Return
            End If

            If e.Action = Specialized.NotifyCollectionChangedAction.Add OrElse e.Action = Specialized.NotifyCollectionChangedAction.Replace OrElse e.Action = Specialized.NotifyCollectionChangedAction.Reset Then
                For Each column In columnCol
                    If String.IsNullOrEmpty(column.Name) Then
                        ' Name is empty here, so GetColumnName falls back to the column's Tag.
                        column.Name = GetColumnName(column)
                    End If
                    If Not _columnsWithEvents.Contains(column) Then
                        ' Column_OnAllowProperty denies every property the layout serializer asks
                        ' about for this column.
                        column.AddHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf Column_OnAllowProperty))
                        _columnsWithEvents.Add(column)
                    End If
                Next
            End If

            Dim removedCols As New List(Of DevExpress.Xpf.Grid.TreeListColumn)
            For Each col As DevExpress.Xpf.Grid.TreeListColumn In _columnsWithEvents
                If Not columnCol.Contains(col) Then
                    col.RemoveHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf Column_OnAllowProperty))
                    removedCols.Add(col)
                End If
            Next

            For Each c As DevExpress.Xpf.Grid.TreeListColumn In removedCols
                _columnsWithEvents.Remove(c)
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Sets the grid's selection mode and navigation style from the metadata and the presenter.
        ''' The defaults are row navigation and no multi-selection. Row multi-selection is turned on
        ''' if any function supports it, or if the presenter is a data-search handler started from a
        ''' search parent in multi-select mode. Cell navigation applies only under a data-edit
        ''' parent that allows editing. With no view model, the defaults are applied unchanged.
        ''' </summary>
        Private Sub InitSelectionMode()
            Try
                Dim navigationStyle As GridViewNavigationStyle = GridViewNavigationStyle.Row
                Dim destSelectionMode As MultiSelectMode = MultiSelectMode.None

                If ViewModel IsNot Nothing Then
                    ViewModel.IsMultiselect = False
                    destSelectionMode = MultiSelectMode.None
                    ' A single function with IsMultiselectSupported is enough. For example, with
                    ' three functions of which one supports multi-selection, IsMultiselect becomes
                    ' True. The functions injected by ArrangeButtonBar have this flag switched
                    ' off.
                    If ViewModel.Metadata IsNot Nothing AndAlso ViewModel.Metadata.FunctionSet IsNot Nothing AndAlso ViewModel.Metadata.FunctionSet.Functions IsNot Nothing AndAlso ViewModel.Metadata.FunctionSet.Functions.Count > 0 Then
                        For Each f As [Function] In ViewModel.Metadata.FunctionSet.Functions
                            If f.IsMultiselectSupported Then
                                ViewModel.IsMultiselect = True
                                destSelectionMode = MultiSelectMode.Row
                            End If
                        Next
                    End If

                    If ViewModel.HasDataEditParent AndAlso ViewModel.IsEditingAllowed Then
                        navigationStyle = GridViewNavigationStyle.Cell
                    End If

                    ' # oder in einer from einem vorgelagerten DataEdit gestarteten Suche?
                    Dim handler = TryCast(ViewModel.Presenter, IDataSearchHandler)
                    If handler IsNot Nothing Then
                        If handler.HasDataSearchParent AndAlso handler.IsMultiSelect Then
                            ViewModel.IsMultiselect = True
                            destSelectionMode = MultiSelectMode.Row
                        End If
                    End If
                End If
                treeListControl.SelectionMode = destSelectionMode
                treeTableView.NavigationStyle = navigationStyle
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Returns the column's Name, falling back to its Tag when the name is empty. For Nothing,
        ''' or when the Tag cannot be converted to a string, it returns an empty string.
        ''' </summary>
        Private Shared Function GetColumnName(column As DevExpress.Xpf.Grid.ColumnBase) As String
            Try
                If column Is Nothing Then
                    Return String.Empty
                End If

                Dim columnName = column.Name
                If String.IsNullOrEmpty(columnName) Then
                    ' Jetzt muss unterschieden werden, ob die GridColumn in einem PropertyBar steht oder nicht
                    ' Steht sie in einer GridControl, dann müsste sie über den Name bestimmt werden, sonst über
                    ' den Tag. Das ist sehr unschön.
                    ' Dennoch bleibt uns jetzt nichts anderes mehr übrig.
                    ' Für das PropertyBar wurde der Tag genutzt, weil da nach einem Umzug der Spalten im UI die
                    ' Properties nicht mehr zur Verfügung standen. (Der ListColumnViewModel wurde vorher gemappt,
                    ' da der gleiche Control des DataEdits für die Anzeige als auch für das PropertyBar verwendet
                    ' wird. Daher wird der gleiche Control bewegt und somit auch die Mappings.)
                    ' Eigentlich ist der Name die sichere Option, muss aber wie gesagt eingeführt werden.
                    ' Zum Mapping: Man könnte ja auch andere logische binden, statt einen Controls direkt zu bewegen.
                    columnName = CType(column.Tag, String)
                End If
                Return columnName
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return String.Empty
            End Try
        End Function

#Region "GetKeyFields"

        ''' <summary>
        ''' Returns the view model's key-field names, or an empty list when no view model is
        ''' assigned.
        ''' </summary>
        Private Function GetKeyFields() As List(Of String)
            If ViewModel IsNot Nothing Then
                Return ViewModel.GetKeyFields()
            End If

            Return New List(Of String)
        End Function

#End Region

#Region "DeleteDropAdorner"

        ''' <summary>
        ''' Removes the first adorner on the remembered element and then forgets the element. If
        ''' there is no element, no adorner layer or no adorner list, it returns early and leaves
        ''' the field as it is.
        ''' </summary>
        Private Sub DeleteDropAdorner()
            Try
                If _previousAdornedElement Is Nothing Then
                    Return
                End If

                Dim layer = AdornerLayer.GetAdornerLayer(_previousAdornedElement)
                If layer Is Nothing Then
                    Return
                End If

                Dim adorners = layer.GetAdorners(_previousAdornedElement)
                If adorners Is Nothing Then
                    Return
                End If

                layer.Remove(adorners(0))
                _previousAdornedElement = Nothing
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "Additional buttons"

#Region "Event handler"

        ''' <summary>
        ''' Both button bars route a plain click through ExecuteMenuFunction by button name.
        ''' </summary>
        Private Sub OnSecondaryButtonBarClick(buttonName As String) Handles SecondaryButtonBar.Click
            ExecuteMenuFunction(buttonName)
        End Sub

        Private Sub OnPrimaryButtonBarClick(buttonName As String) Handles PrimaryButtonBar.Click
            ExecuteMenuFunction(buttonName)
        End Sub

        ''' <summary>
        ''' Increments the host's usage counter, keyed by function set and function name. Built-in
        ''' names such as export, expand, collapse and configuration go through ExecuteMenuFunction;
        ''' every other function is run directly through ExecuteFunction.
        ''' </summary>
        Private Sub OnDynamicContextMenuButtonClick(func As [Function], buttonName As String) Handles SecondaryButtonBar.FunctionClick
            _presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {func.FunctionSetKeyValue}: {func.Name}")

            Select Case buttonName
                Case "Print", "ToCsv", "ToPdf", "ToMail", ExpandAllName, CollapseAllName, "Configuration"
                    ExecuteMenuFunction(buttonName)
                Case Else
                    ExecuteFunction(func)
            End Select
        End Sub

#End Region

        ''' <summary>
        ''' Dispatches a function by name. Pending render work is processed first, at Render
        ''' priority. Export names require at least one item. Expand and collapse act on the
        ''' selected nodes. Any other name is looked up in the part's function set, and names that
        ''' are not found are ignored.
        ''' </summary>
        Public Sub ExecuteMenuFunction(functionName As String)
            UIHelper.DoEvents(DispatcherPriority.Render)

            Dim csvWithHeader As Boolean = True

            Select Case functionName
                Case "Configuration"
                    MessageBox.Show("Konfiguration fehlt noch!")
                Case "Print", "ToCsv", "ToPdf", "ToMail"
                    ' ** Titel bestimmen **
                    Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(DirectCast(Me.Parent, PartControlBase).ServiceGuid)
                    If baseService IsNot Nothing AndAlso Me.DataContext IsNot Nothing AndAlso TypeOf (Me.DataContext) Is MasterDetail.View.MasterDetailPartViewModel AndAlso String.IsNullOrWhiteSpace(baseService.MasterTitle) Then
                        baseService.MasterTitle = DirectCast(Me.DataContext, MasterDetail.View.MasterDetailPartViewModel).Master.Title
                    End If

                    ' Exports only when the item source has at least one entry. Otherwise the host
                    ' shows the "no data available" popup.
                    If ViewModel IsNot Nothing AndAlso ViewModel.ItemsSource.Any Then
                        Select Case functionName
                            Case "Print"
                                PartExport.Print(Me._presenter, 1)
                            Case "ToCsv"
                                PartExport.ToCsv(Me._presenter, 1, csvWithHeader)
                            Case "ToPdf"
                                PartExport.ToPdf(Me._presenter, 1)
                            Case "ToMail"
                                PartExport.ToEmail(Me._presenter, 1)
                        End Select
                    Else
                        _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.NoDataAvailable, MessageType.PopupError, "", "", "", False, True, False, Nothing)
                    End If
                ' Applies a deep expansion to each selected node and all of its descendants.
                ' Nothing happens when no node is selected.
                Case ExpandAllName
                    Dim selNodes = treeListControl.GetSelectedNodes
                    If selNodes IsNot Nothing AndAlso selNodes.Count > 0 Then
                        For Each node As DevExpress.Xpf.Grid.TreeListNode In selNodes
                            ExpandNode(node, True, True)
                        Next
                    End If
                ' Collapses each selected node and all of its descendants. Nothing happens when no
                ' node is selected.
                Case CollapseAllName
                    Dim selNodes = treeListControl.GetSelectedNodes
                    If selNodes IsNot Nothing AndAlso selNodes.Count > 0 Then
                        For Each node As DevExpress.Xpf.Grid.TreeListNode In selNodes
                            ExpandNode(node, False, True)
                        Next
                    End If
                Case Else
                    If _presenter.AppFunctionManager IsNot Nothing Then
                        If _presenter.MyMetadata IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet.Functions IsNot Nothing Then
                            Dim func = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(functionName)
                            If func IsNot Nothing Then
                                ' Functions flagged NeedsSelection show a warning instead of
                                ' running when no row is selected.
                                If func.NeedsSelection AndAlso (ViewModel Is Nothing OrElse ViewModel.SelectedItem Is Nothing) Then
                                    _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.SelectionRequiredWarning, MessageType.PopupError, "", "", "", False, True, False, Nothing)
                                Else
                                    ExecuteFunction(func)
                                End If
                            End If
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' First offers the selected row to the presenter through AcceptSelectedRow. Only if nobody
        ''' handles it is the default application function looked up. That function runs only if the
        ''' same enabling rule used for the button bars allows it for the current selection; in that
        ''' case the usage counter is raised first.
        ''' </summary>
        Private Sub ExecuteDefaultFunction()
            Dim handled As Boolean = False
            AcceptSelectedRow(handled)
            If Not handled AndAlso _presenter IsNot Nothing Then
                If _presenter.AppFunctionManager Is Nothing Then Return
                If _presenter.MyMetadata Is Nothing Then Return

                If _presenter.MyMetadata.FunctionSet IsNot Nothing Then

                    Dim fieldNameKey = GetKeyFields()
                    Dim defaultFunction = _presenter.AppFunctionManager.GetDefaultApplicationFunction(_presenter.MyMetadata.FunctionSet.Functions)
                    If Not IsNothing(defaultFunction) Then
                        Dim isItemHidden As Boolean = False
                        Dim deactivationTooltip = String.Empty
                        If PartHelper.ShouldEnableContextMenuItem(_presenter.MyMetadata.Fields, _presenter.MyMetadata.FunctionSet.Functions, defaultFunction, fieldNameKey, GetSelectedRows(), SelectionState, PartType.ListPart, _presenter.MyMetadata.FunctionSetActivationList, isItemHidden, deactivationTooltip, False) Then
                            _presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {defaultFunction.FunctionSetKeyValue}: {defaultFunction.Name}")
                            ExecuteFunction(defaultFunction)
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Adapts the view model's ExecuteFunctionRequested event to the function-taking overload.
        ''' </summary>
        Private Sub ExecuteFunction(sender As Object, funcArgs As EventArgs(Of [Function]))
            ExecuteFunction(funcArgs.Value)
        End Sub

        ''' <summary>
        ''' Runs the function in the application with the keys of the selected nodes, and reloads
        ''' the tree when its call asks for it.
        ''' </summary>
        Private Sub ExecuteFunction(func As [Function])
            If func Is Nothing OrElse _presenter.AppFunctionManager Is Nothing OrElse _presenter.MyMetadata Is Nothing Then Return
            Dim metadata = _presenter.MyMetadata
            Dim dataSource = metadata.DataSource
            ' When there is no view model, or the lookup throws, Nothing arrives here and Nothing
            ' is passed on as the key list.
            Dim keyFieldValues = GetKeyFieldValues()
            ' Drilldown and named parameters come from the metadata's data source, or are Nothing
            ' when the metadata has none.
            _presenter.AppFunctionManager.CallApplicationFunction(func, metadata.ConfigurationId, dataSource,
                                                                  If(dataSource IsNot Nothing, dataSource.Drilldown, Nothing),
                                                                  If(dataSource IsNot Nothing, dataSource.NamedParameters, Nothing),
                                                                  If(keyFieldValues IsNot Nothing, keyFieldValues.ToList(), Nothing), Nothing, Nothing, Nothing, 0)
            If func.FunctionCall IsNot Nothing AndAlso func.FunctionCall.RefreshAutomatically Then
                _presenter.UpdateRequestFromView()
            End If
        End Sub

        ''' <summary>
        ''' Returns the view model's key-field values for the selection, or Nothing when there is no
        ''' view model or reading them throws.
        ''' </summary>
        Private Function GetKeyFieldValues() As IEnumerable(Of KeyFieldValues)
            Try
                If ViewModel Is Nothing Then
                    Return Nothing
                Else
                    Return ViewModel.GetKeyFieldValues()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Lets the presenter accept the selected row, and only for exactly one selected row.
        ''' SelectionState returns None when there is no view model, so ViewModel is set inside this
        ''' branch. The flag is reset first, so a caller's earlier value never leaks through.
        ''' </summary>
        Private Sub AcceptSelectedRow(ByRef handled As Boolean)
            handled = False

            If SelectionState = ContextMenuManager.SelectionUnit.SingleSelection Then
                Dim selectedRow As DataContainer = ViewModel.SelectedItem
                _presenter.RaiseAcceptSelectedRow(selectedRow, handled)
            End If
        End Sub

#End Region

#Region "Drag & Drop Of DetailParts"

#Region "Maus Events"

        Private Sub OnTreeListKeyDown(sender As Object, e As KeyEventArgs)
            ' True only while the key that went down is Left or Right Ctrl. Pressing any other
            ' key, even with Ctrl held, sets it back to False; for example, Ctrl followed by A
            ' gives False.
            _isCtrlPressed = e.IsDown And (e.Key = Key.LeftCtrl Or e.Key = Key.RightCtrl)
        End Sub

        Private Sub OnTreeListKeyUp(sender As Object, e As KeyEventArgs)
            ' Any key release clears the flag.
            _isCtrlPressed = False
        End Sub

        ''' <summary>
        ''' Closes and empties the drag-refusal popup. In single-select trees without a root node, a
        ''' Ctrl+click on the row that is already selected deselects it. The view model's selection
        ''' is cleared without awaiting the result, and the grid's focus is cleared as well.
        ''' </summary>
        Private Sub OnTreeListMouseUp(sender As Object, e As MouseButtonEventArgs)
            Me._cannotDragTooltip.IsEnabled = False
            Me._cannotDragTooltip.IsOpen = False
            Me._cannotDragTooltip.Child = Nothing

            If _isCtrlPressed AndAlso ViewModel IsNot Nothing AndAlso Not ViewModel.HasRootNode AndAlso Not ViewModel.IsMultiselect AndAlso ViewModel.SelectedItemInternal IsNot Nothing Then
                Dim info = treeTableView.CalcHitInfo(e.GetPosition(treeTableView))
                ' The hit must fall on a valid row, either inside the row itself or in one of its
                ' cells.
                If info IsNot Nothing AndAlso info.RowHandle <> DataControlBase.InvalidRowHandle AndAlso (info.InRow Or info.InRowCell) Then
                    Dim item As Row = TryCast(treeListControl.GetRow(info.RowHandle), Row)
                    If item IsNot Nothing AndAlso Object.ReferenceEquals(ViewModel.SelectedItemInternal, item) Then
                        ViewModel.SetSelectedItemAsync(Nothing).VoidAwait()
                        treeTableView.FocusedRowHandle = DataControlBase.InvalidRowHandle
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Keeps the drag-refusal popup 5 pixels to the right of and below the pointer, measured
        ''' relative to the sender. For example, a pointer at (120, 40) places it at offsets (125,
        ''' 45).
        ''' </summary>
        Private Sub OnTreeListMouseMove(sender As Object, e As MouseEventArgs)
            Dim element = TryCast(sender, IInputElement)
            If element Is Nothing Then
                Return
            End If

            If Me._cannotDragTooltip.IsEnabled Then
                Dim position = e.GetPosition(element)
                Dim vOffSet As Double = position.Y + 5
                Dim hOffSet As Double = position.X + 5

                Me._cannotDragTooltip.VerticalOffset = vOffSet
                Me._cannotDragTooltip.HorizontalOffset = hOffSet
            End If
        End Sub

        Private Sub OnTreeListAllowProperty(sender As Object, e As AllowPropertyEventArgs)
            ' Only the grid's View property is explicitly allowed into the saved layout; other
            ' properties are left to the serializer's default.
            If DevExpress.Xpf.Grid.TreeListControl.ViewProperty.Equals(e.DependencyProperty) Then
                e.Allow = True
            End If
        End Sub

        Private Sub OnTreeListViewAllowProperty(sender As Object, e As AllowPropertyEventArgs)
            ' The auto-filter row and total-line visibility are kept in the saved layout. The
            ' search string is left out, so a previous search is not restored with the layout.
            If TreeListView.ShowAutoFilterRowProperty.Equals(e.DependencyProperty) Then
                e.Allow = True
            End If

            If DataViewBase.ShowTotalSummaryProperty.Equals(e.DependencyProperty) Then
                e.Allow = True
            End If

            If DataViewBase.SearchStringProperty.Equals(e.DependencyProperty) Then
                e.Allow = False
            End If
        End Sub

        ''' <summary>
        ''' For Enter, the presenter is first asked whether Enter should accept the row. The key is
        ''' consumed only when the presenter answered, acceptance is allowed, and AcceptSelectedRow
        ''' reports it handled; otherwise the grid processes Enter as usual.
        ''' </summary>
        Private Sub OnTreePreviewKeyDown(sender As Object, e As KeyEventArgs)
            If e.Key = Key.Enter OrElse e.Key = Key.Return Then
                Dim args As New CanAcceptRowWithEnterEventArgs()
                _presenter.RaiseCanAcceptRowWithEnter(args)
                If args.Handled Then
                    If args.CanAcceptRow Then
                        AcceptSelectedRow(args.Handled)

                        If args.Handled Then
                            e.Handled = True
                        End If
                    End If
                End If
            ElseIf e.Key = Key.Tab Then
                ' Tab and Shift+Tab in the auto-filter row move to the next or previous filter
                ' cell and open its editor, so typing can continue there. Tab with any other
                ' modifier falls through to the grid.
                If treeTableView.FocusedRowHandle = GridControl.AutoFilterRowHandle Then
                    Dim tabbingOk As Boolean = False
                    If Keyboard.Modifiers = ModifierKeys.None Then
                        tabbingOk = True
                        treeTableView.MoveNextCell()
                    ElseIf Keyboard.Modifiers = ModifierKeys.Shift Then
                        tabbingOk = True
                        treeTableView.MovePrevCell()
                    End If
                    If tabbingOk Then
                        treeTableView.ShowEditor()
                        e.Handled = True
                    End If
                End If
            ElseIf (Keyboard.Modifiers = ModifierKeys.None) AndAlso (e.Key = Key.Left Or e.Key = Key.Right) AndAlso treeTableView.ActiveEditor IsNot Nothing Then
                Dim editor = TryCast(treeTableView.ActiveEditor, TextEdit)
                If editor IsNot Nothing AndAlso Not String.IsNullOrEmpty(editor.Text) Then
                    If treeTableView.FocusedRowHandle = GridControl.AutoFilterRowHandle Then
                        Dim innerEditor = TryCast(editor.EditCore, TextEdit)
                        If innerEditor IsNot Nothing Then
                            ' When the whole text is selected, Left collapses to the start and
                            ' Right collapses to the end. The checks below then find no room to
                            ' move, so the caret does not move a second step.
                            If String.Equals(innerEditor.DisplayText, innerEditor.SelectedText) Then
                                If e.Key = Key.Left Then
                                    innerEditor.CaretIndex = 0
                                    e.Handled = True
                                End If
                                If e.Key = Key.Right Then
                                    innerEditor.CaretIndex = innerEditor.DisplayText.Length
                                    e.Handled = True
                                End If
                            End If

                            ' Moves the caret one step back. If the editor did not accept the new
                            ' index, a second attempt goes two steps back, but never below 0. For
                            ' example, a caret at 5 becomes 4, or 3 if it stayed at 5.
                            If e.Key = Key.Left AndAlso innerEditor.CaretIndex > 0 Then
                                Dim caretIndex = innerEditor.CaretIndex
                                innerEditor.CaretIndex = caretIndex - 1
                                If innerEditor.CaretIndex = caretIndex Then
                                    innerEditor.CaretIndex = Math.Max(0, caretIndex - 2)
                                End If
                                e.Handled = True
                            End If
                            ' Moves the caret one step forward, stopping at the end of the
                            ' displayed text.
                            If e.Key = Key.Right AndAlso innerEditor.CaretIndex < innerEditor.DisplayText.Length Then
                                innerEditor.CaretIndex += 1
                                e.Handled = True
                            End If
                        End If
                    ElseIf treeTableView.FocusedRowHandle <> DataControlBase.InvalidRowHandle AndAlso String.Equals(editor.Text, editor.SelectedText) Then
                        If e.Key = Key.Left Then
                            editor.CaretIndex = 0
                        End If
                        If e.Key = Key.Right Then
                            editor.CaretIndex = editor.Text.Length
                        End If
                        e.Handled = True
                    End If
                End If
            End If
        End Sub

        Private Sub OnShowTreeMenu(sender As Object, e As DevExpress.Xpf.Grid.GridMenuEventArgs)
            ' Removes the built-in column-chooser entry from the column header menu. Column
            ' selection goes through the view's own side panel instead.
            If e.MenuType = (DevExpress.Xpf.Grid.GridMenuType.Column) Then
                If e.MenuInfo IsNot Nothing AndAlso e.MenuInfo.Column IsNot Nothing Then
                    e.Customizations.Add(New RemoveBarItemAndLinkAction() With {.ItemName = DefaultColumnMenuItemNamesBase.ColumnChooser})
                End If
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the context menu from the function set every time it opens, using the current
        ''' selection and key fields. The selected rows are handed to ContextMenuManager before the
        ''' menu is requested. An empty menu cancels the opening by marking the event handled; a
        ''' non-empty one is opened explicitly.
        ''' </summary>
        Private Sub OnTreeContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
            If _presenter Is Nothing Then
                Return
            End If

            If _presenter.MyMetadata Is Nothing Then
                Return
            End If

            If ViewModel Is Nothing Then
                Return
            End If

            ' -------------------------------------------------------------------------------
            ' Datenfelder bereitstellen, die das Menü steuern
            ' -------------------------------------------------------------------------------

            Dim functionsMenu As ContextMenu = Nothing

            If _presenter.MyMetadata.FunctionSet IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet.Functions.Count > 0 Then
                ContextMenuManager.SelectedItems = GetSelectedRows()
                functionsMenu = ContextMenuManager.GetFunctionsMenu(_presenter.MyMetadata.Fields, _presenter.MyMetadata.Type, _presenter.MyMetadata.FunctionSet, SelectionState, AddressOf OnContextMenuClick, _presenter, Nothing, GetKeyFields(), _presenter.MyMetadata.FunctionSetActivationList)
            End If

            If functionsMenu Is Nothing Then
                functionsMenu = New System.Windows.Controls.ContextMenu
            End If

            treeListControl.ContextMenu = functionsMenu
            If treeListControl.ContextMenu.Items.Count = 0 Then
                e.Handled = True
            Else
                treeListControl.ContextMenu.IsOpen = True
            End If
        End Sub

        ''' <summary>
        ''' Hides the owning context menu, then runs the clicked function by name through
        ''' ExecuteMenuFunction, so its NeedsSelection check applies. The usage counter is raised
        ''' only for functions that have a function call. The function comes from the menu item's
        ''' Tag; a Tag of another type makes the DirectCast throw, and the exception is logged.
        ''' </summary>
        Private Sub OnContextMenuClick(sender As Object, e As RoutedEventArgs)
            If _presenter.AppFunctionManager Is Nothing Then
                TraceLog.Logger.Error("_applicationFunctionManager ist nicht vorhanden.")

            Else
                Try
                    Dim myitem As MenuItem = DirectCast(sender, MenuItem)
                    Try
                        Dim parentMenu = TryCast(myitem.Parent, ContextMenu)
                        If parentMenu Is Nothing Then
                            Dim submenu = TryCast(myitem.Parent, MenuItem)
                            If submenu IsNot Nothing Then
                                Dim parentSteps As Int32 = 0
                                ' Climbs up through nested submenu items, at most five levels,
                                ' until a ContextMenu parent is found. An item inside a top-level
                                ' submenu is resolved in one step.
                                While parentMenu Is Nothing AndAlso parentSteps < 5
                                    parentMenu = TryCast(submenu.Parent, ContextMenu)
                                    submenu = TryCast(submenu.Parent, MenuItem)
                                    parentSteps += 1
                                End While
                            End If
                        End If

                        If parentMenu IsNot Nothing Then parentMenu.Visibility = Visibility.Collapsed
                    Catch ex As Exception
                        TraceLog.Logger.LogError(ex)
                    End Try

                    Dim func = DirectCast(myitem.Tag, [Function])
                    If func.FunctionCall IsNot Nothing Then
                        _presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {func.FunctionSetKeyValue}: {func.Name}")
                    End If

                    ExecuteMenuFunction(func.Name)
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try
            End If
        End Sub

#End Region

#Region "Drag & Drop Events"

        Private Sub OnListMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
            ' Marks that a left-button press happened inside the tree.
            _hasClickedForDragging = True
        End Sub

        Private Sub Mouse_MouseUpEvent(sender As Object, e As MouseButtonEventArgs)
            ' Releasing the mouse anywhere over the control-center grid ends the press state and
            ' removes any leftover drop adorner.
            _hasClickedForDragging = False
            DeleteDropAdorner()
        End Sub

        Private Sub Column_OnAllowProperty(sender As Object, e As AllowPropertyEventArgs)
            ' Denies every column property the layout serializer asks about.
            e.Allow = False
        End Sub
#End Region

#End Region

#End Region

#Region "Loaded etc."

        Private Sub OnUserControlGotFocus(sender As Object, e As RoutedEventArgs)
            ' The presenter's timer is stopped while the view has focus and restarted in
            ' OnUserControlLostFocus.
            _presenter.StopTimer()
        End Sub

        Private Sub OnUserControlLostFocus(sender As Object, e As RoutedEventArgs)
            _presenter.StartTimer()
        End Sub

        Private Sub OnUserControlRequestBringIntoView(sender As Object, e As RequestBringIntoViewEventArgs)
            ' Marking the request handled stops enclosing scroll viewers from scrolling when an
            ' element inside the tree asks to be brought into view.
            e.Handled = True
        End Sub

        ''' <summary>
        ''' Runs on every load: it finds the control-center grid, creates a new refusal popup and
        ''' registers the handlers. Only the first load restores the layout, clears focus, marks the
        ''' view loaded in the view model, expands the root node, replays a deferred focus request
        ''' and applies a default sort. LoadConfig runs while _loadedEventExecuted is still False.
        ''' </summary>
        Private Sub OnUserControlLoaded(sender As Object, e As RoutedEventArgs)
            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnUserControlLoaded"))
            _controlCenterGrid = PartHelper.FindControlCenterGrid(Me)

            _cannotDragTooltip = New Popup
            _cannotDragTooltip.IsEnabled = False
            _cannotDragTooltip.PlacementTarget = treeListControl
            _cannotDragTooltip.Placement = PlacementMode.Relative
            _cannotDragTooltip.IsOpen = False

            RegisterEventHandlers()

            If _loadedEventExecuted = False Then
                LoadConfig()

                treeTableView.FocusedRowHandle = DataControlBase.InvalidRowHandle
                _loadedEventExecuted = True
                If ViewModel IsNot Nothing Then
                    ViewModel.ViewIsLoaded = True
                    If ViewModel.RootNode IsNot Nothing Then
                        Dim node = treeTableView.GetNodeByContent(ViewModel.RootNode)
                        If node IsNot Nothing Then
                            node.IsExpanded = True
                        End If
                    End If

                    ' If the node still cannot be found, the row is stored again and then cleared
                    ' on the next line, so it is not retried later.
                    If _shouldFocusRow IsNot Nothing Then
                        OnVmNeedsRefreshScrollPosition(ViewModel, New EventArgs(Of Row)(_shouldFocusRow))
                        _shouldFocusRow = Nothing
                    End If
                End If

                ' A default sort is applied only when no visible column is sorted, and it runs
                ' after the layout restore so that a sort restored from the configuration takes
                ' precedence. The first visible column in collection order, not in visible order,
                ' is sorted ascending. For example, with A hidden, B visible and C visible, none
                ' sorted, B gets the sort.
                If treeListControl?.Columns IsNot Nothing AndAlso Not treeListControl.Columns.Any(Function(col As DevExpress.Xpf.Grid.TreeListColumn) col.VisibleIndex > -1 And col.SortIndex > -1) Then
                    ' Sortieren der sichtbaren Spalten
                    Dim firstColumn = treeListControl.Columns.FirstOrDefault(Function(col As DevExpress.Xpf.Grid.TreeListColumn) col.VisibleIndex > -1)
                    If firstColumn IsNot Nothing Then
                        firstColumn.SortOrder = ColumnSortOrder.Ascending
                        firstColumn.SortIndex = 1
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Removes the external handlers and drops the grid reference. The view model and the
        ''' first-load flag remain, so a later load neither restores the layout again nor reapplies
        ''' the default sort.
        ''' </summary>
        Private Sub OnUserControlUnloaded(sender As Object, e As RoutedEventArgs)
            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnUserControlUnloaded"))
            Dim partViewModel = ViewModel

            UnregisterEventHandlers()

            _controlCenterGrid = Nothing
        End Sub

        ''' <summary>
        ''' Reports the grid's new actual size to the part service, even when no view model is
        ''' assigned. After that, the button bars are rebuilt and updated only when a view model
        ''' exists.
        ''' </summary>
        Private Sub OnUserControlSizeChanged(sender As Object, e As SizeChangedEventArgs)
            Try
                Dim service = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
                If service IsNot Nothing Then
                    service.MaxSize = New Size(treeListControl.ActualWidth, treeListControl.ActualHeight)
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                ArrangeButtonBar()

                UpdateButtonBar()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
#End Region

#Region "ViewModel Events"

        ''' <summary>
        ''' Applies a single-select change from the view model to the grid. Nothing values and
        ''' multi-select mode are ignored. CurrentItem is set only when the event's row still equals
        ''' the view model's selected row. The grid's SelectedItem follows CurrentItem whenever the
        ''' two selections differ.
        ''' </summary>
        Private Sub OnVmSelectedItemChanged(sender As Object, e As EventArgs(Of Row))
            If e Is Nothing Then
                Return
            End If

            If e.Value Is Nothing Then
                Return
            End If

            If ViewModel Is Nothing Then
                Return
            End If

            If ViewModel.IsMultiselect Then
                Return
            End If

            Try
                If Object.ReferenceEquals(e.Value, ViewModel.SelectedItemInternal) Then
                    ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmSelectedItemChanged"), ListPartHelper.ListLoggingType.SelectedItem, "Set current item: {0}", e.Value)
                    treeListControl.CurrentItem = e.Value
                End If

                If Not Object.ReferenceEquals(treeListControl.SelectedItem, ViewModel.SelectedItemInternal) Then
                    ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmSelectedItemChanged"), ListPartHelper.ListLoggingType.SelectedItem, "Set selected item: {0}", e.Value)
                    treeListControl.SelectedItem = treeListControl.CurrentItem
                End If

                UpdateButtonBar()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Answers the view model's query by adding one entry per grid column, keyed by FieldName,
        ''' holding the visible index (or -1 for hidden columns) and the actual width. For example,
        ''' a hidden column "Name" that is 80 wide gives ("Name", (-1, 80)). A duplicate key makes
        ''' Add throw; the exception is logged and the remaining columns are not added.
        ''' </summary>
        Private Sub OnVmGetColumnInfos(sender As Object, e As EventArgs(Of Dictionary(Of String, Tuple(Of Integer, Double))))
            Try
                If treeListControl Is Nothing Then
                    Return
                End If

                If treeListControl.Columns Is Nothing Then
                    Return
                End If

                For Each tListViewColumn As DevExpress.Xpf.Grid.TreeListColumn In treeListControl.Columns
                    Dim columnWidth = tListViewColumn.ActualWidth
                    Dim index As Integer
                    If tListViewColumn.Visible Then
                        index = tListViewColumn.VisibleIndex
                    Else
                        index = -1
                    End If
                    e.Value.Add(tListViewColumn.FieldName, New Tuple(Of Integer, Double)(index, columnWidth))
                Next
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Answers the view model with the depth of a row, counted as the number of nodes from the
        ''' row's node up to the root inclusive. A top-level node gives 1 and a grandchild gives 3;
        ''' a row without a node gives 0. Without a focused node the answer is left unchanged, and a
        ''' Nothing row falls back to the selected item.
        ''' </summary>
        Private Sub OnVmGetCurrentLevel(sender As Object, e As EventArgs(Of Tuple(Of Row, Integer)))
            Try
                If ViewModel Is Nothing Then
                    Return
                End If

                If treeTableView Is Nothing Then
                    Return
                End If

                If treeTableView.FocusedNode Is Nothing Then
                    Return
                End If

                Dim levelRow = e.Value.Item1
                If levelRow Is Nothing Then
                    levelRow = ViewModel.SelectedItem
                End If

                Dim node = treeTableView.GetNodeByContent(levelRow)

                Dim level As Integer = 0
                While node IsNot Nothing
                    level += 1
                    node = node.ParentNode
                End While

                e.Value = New Tuple(Of Row, Integer)(levelRow, level)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Changes to the selected-items collection matter here only in multi-select mode, where
        ''' they refresh the button states.
        ''' </summary>
        Private Sub OnVmSelectedItemsChanged(sender As Object, e As Specialized.NotifyCollectionChangedEventArgs)
            If e Is Nothing Then
                Return
            End If

            If ViewModel Is Nothing Then
                Return
            End If

            If Not ViewModel.IsMultiselect Then
                Return
            End If

            Try
                UpdateButtonBar()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#Region "Persistence Events"

        ''' <summary>
        ''' Commits the open edit and redraws the focused row so that values changed by the view
        ''' model appear. The editor is reopened if it was open. The handle and editing state are
        ''' read before CommitEditing so that the original state can be restored after the commit.
        ''' </summary>
        Private Sub OnVmEditDataFieldValueChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            Try
                Dim handle As Integer = treeTableView.FocusedRowHandle
                Dim EditingIsActive = treeTableView.IsEditing
                treeTableView.CommitEditing(True)

                If handle <> DataControlBase.InvalidRowHandle Then
                    treeListControl.RefreshRow(handle)
                End If

                If EditingIsActive Then
                    treeTableView.ShowEditor()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#Region "_saved"

        ''' <summary>
        ''' Only a True load result counts. If an editor was refused earlier because the data was
        ''' not ready, the flag is cleared first and the editor is reopened. A popup-style editor
        ''' also has its popup opened.
        ''' </summary>
        Private Sub OnVmEditDataLoaded(sender As Object, e As EventArgs(Of Boolean))
            Try
                If e Is Nothing Then
                    Return
                End If

                If e.Value = False Then
                    Return
                End If

                If _wasEditorRejected Then
                    _wasEditorRejected = False
                    treeTableView.ShowEditor()
                    If treeTableView.ActiveEditor IsNot Nothing Then
                        Dim child = TryCast(treeTableView.ActiveEditor, PopupBaseEdit)
                        If child IsNot Nothing Then
                            child.IsPopupOpen = True
                        End If
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub OnVmEditDataLoading(sender As Object, e As EventArgs)
            Try
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#End Region

#End Region

#Region "InterfaceItemButtonImplementation"
        ''' <summary>
        ''' Full rebuild: arranges both bars, refreshes their display and recalculates their enabled
        ''' state.
        ''' </summary>
        Public Sub ArrangeButton()
            ArrangeButtonBar()
            SecondaryButtonBar.Refresh()
            PrimaryButtonBar.Refresh()
            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Links both bars to the current view model and makes sure the metadata has a function
        ''' set, with a new GUID key if needed, and a function list. It then adds or overwrites the
        ''' Expand and Collapse functions, so their properties are reset on every call. Finally it
        ''' lays out the secondary buttons with the configuration submenu, and then the primary
        ''' buttons.
        ''' </summary>
        Private Sub ArrangeButtonBar()
            SecondaryButtonBar.ViewModel.ParentViewModel = ViewModel
            PrimaryButtonBar.ViewModel.ParentViewModel = ViewModel

            If _presenter.MyMetadata.FunctionSet Is Nothing Then
                _presenter.MyMetadata.FunctionSet = New FunctionSet()
                _presenter.MyMetadata.FunctionSet.KeyValue = Guid.NewGuid().ToString()
            End If

            If _presenter.MyMetadata.FunctionSet.Functions Is Nothing Then
                _presenter.MyMetadata.FunctionSet.Functions = New Functions()
            End If

            Dim collapseSubNodesFunction = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(CollapseAllName)

            If collapseSubNodesFunction Is Nothing Then
                collapseSubNodesFunction = New [Function]()
                ' New functions go to index 0. When both are missing, Collapse is inserted first
                ' and Expand then in front of it, so the list starts with Expand followed by
                ' Collapse.
                _presenter.MyMetadata.FunctionSet.Functions.Insert(0, collapseSubNodesFunction)
            End If

            ' These fixed positions are reapplied on every call. Expand gets the value one below
            ' Collapse.
            collapseSubNodesFunction.OrderPosition = 32767
            collapseSubNodesFunction.Name = CollapseAllName
            collapseSubNodesFunction.FunctionSetKeyValue = _presenter.MyMetadata.FunctionSet.KeyValue
            collapseSubNodesFunction.Title = My.Resources.FuncCaption_CollapseAllSubNodes
            collapseSubNodesFunction.TitleShort = collapseSubNodesFunction.Title
            collapseSubNodesFunction.KeyValue = collapseSubNodesFunction.Name
            collapseSubNodesFunction.QualifiedName = collapseSubNodesFunction.KeyValue
            ' Keeping this flag off means the injected functions never switch InitSelectionMode
            ' into multi-select.
            collapseSubNodesFunction.IsMultiselectSupported = False

            Dim expandSubNodesFunction = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(ExpandAllName)

            If expandSubNodesFunction Is Nothing Then
                expandSubNodesFunction = New [Function]()
                _presenter.MyMetadata.FunctionSet.Functions.Insert(0, expandSubNodesFunction)
            End If

            expandSubNodesFunction.OrderPosition = 32766
            expandSubNodesFunction.Name = ExpandAllName
            expandSubNodesFunction.FunctionSetKeyValue = _presenter.MyMetadata.FunctionSet.KeyValue
            expandSubNodesFunction.Title = My.Resources.FuncCaption_ExpandAllSubNodes
            expandSubNodesFunction.TitleShort = expandSubNodesFunction.Title
            expandSubNodesFunction.KeyValue = expandSubNodesFunction.Name
            expandSubNodesFunction.QualifiedName = expandSubNodesFunction.KeyValue
            expandSubNodesFunction.IsMultiselectSupported = False

            Dim functionSetKeyValue As String
            ' The function set always exists at this point. Only an empty KeyValue makes the
            ' part's own KeyValue serve as the key.
            If _presenter.MyMetadata.FunctionSet Is Nothing OrElse String.IsNullOrEmpty(_presenter.MyMetadata.FunctionSet.KeyValue) Then
                functionSetKeyValue = _presenter.MyMetadata.KeyValue
            Else
                functionSetKeyValue = _presenter.MyMetadata.FunctionSet.KeyValue
            End If

            PartHelper.ArrangeSecondaryButtons(_presenter.Host, functionSetKeyValue, _presenter.MyMetadata.FunctionSet, Me.SelectionState, Me.SecondaryButtonBar, False)
            ' The flags are combined with Or, so the configuration entries appear as a submenu
            ' that includes the button-definition and tree-configuration items.
            PartHelper.AddConfigItems(_presenter.Host, SecondaryButtonBar, functionSetKeyValue, _presenter.MyMetadata.FunctionSet, PartHelper.ConfigItemsFunctionFlags.AsSubMenu Or PartHelper.ConfigItemsFunctionFlags.AddButtonDefinitionMenu Or PartHelper.ConfigItemsFunctionFlags.AddTreeConfiguration)
            PartHelper.ArrangePrimaryButtons(_presenter.Host, _presenter.MyMetadata.FunctionSet, Me.SelectionState, Me.PrimaryButtonBar)
        End Sub

        ''' <summary>
        ''' Computes the selection and key fields once and reuses them for both bars. Each bar's
        ''' ParentSelectionState is refreshed after its buttons are updated. Inside a data-edit
        ''' parent, the parent is then asked to update its own bar.
        ''' </summary>
        Private Sub UpdateButtonBar()
            Dim selectedItems As List(Of Row) = GetSelectedRows()
            Dim keyFields As List(Of String) = GetKeyFields()

            UpdateButtonBar(keyFields, selectedItems, SecondaryButtonBar.ViewModel.Buttons, isPrimary:=False)
            SecondaryButtonBar.ParentSelectionState = SelectionState
            UpdateButtonBar(keyFields, selectedItems, PrimaryButtonBar.ViewModel.Buttons, isPrimary:=True)
            PrimaryButtonBar.ParentSelectionState = SelectionState

            If _presenter IsNot Nothing Then
                If ViewModel.HasDataEditParent Then
                    _presenter.RaiseShouldParentUpdateButtonBar(New EventArgs())
                End If
            End If
        End Sub

        ''' <summary>
        ''' For each button that has a matching function in the function set, sets the enabled
        ''' state, the hidden state and the deactivation tooltip from the shared enabling rule.
        ''' Buttons without a function keep their state for that part, but every button is passed to
        ''' the view model's list-configuration update, which receives the search box's visibility.
        ''' Secondary buttons recurse into their sub-buttons with the same selection data.
        ''' </summary>
        Private Sub UpdateButtonBar(keyFields As List(Of String), selectedItems As List(Of Row), buttons As List(Of Global.Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.Button), isPrimary As Boolean)
            If buttons Is Nothing Then Return
            If buttons.Count = 0 Then Return
            If ViewModel Is Nothing Then Return

            For Each barButton In buttons
                If barButton Is Nothing Then Continue For

                Dim func As [Function] = Nothing
                If _presenter IsNot Nothing AndAlso _presenter.MyMetadata IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet.Functions IsNot Nothing Then
                    func = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(barButton.Name)
                End If

                ' Achtung: Wird die Verwendung des Item ausgeschlossen, so ist der Button nicht disabled, sondern deactivated und dann invisible.
                If func IsNot Nothing Then
                    Dim isHidden As Boolean = False
                    Dim deactivationTooltip = String.Empty
                    Dim itemEnabledCanUse = PartHelper.ShouldEnableContextMenuItem(_presenter.MyMetadata.Fields, _presenter.MyMetadata.FunctionSet.Functions, func, keyFields, selectedItems, SelectionState, PartType.ListPart, _presenter.MyMetadata.FunctionSetActivationList, isHidden, deactivationTooltip, False)
                    barButton.IsEnabledManual = itemEnabledCanUse
                    barButton.IsHidden = isHidden
                    barButton.DeactivationTooltip = deactivationTooltip
                End If

                ViewModel.UpdateListConfigButtons(barButton, searchControl.Visibility = Visibility.Visible)

                If isPrimary Then
                    PrimaryButtonBar.RefreshByModel(barButton)
                Else
                    SecondaryButtonBar.RefreshByModel(barButton)
                    If barButton.SubButtons IsNot Nothing Then
                        UpdateButtonBar(keyFields, selectedItems, barButton.SubButtons, False)
                    End If
                End If
            Next
        End Sub

#End Region

#Region "Drag&Drop"

        ''' <summary>
        ''' Performs a drop through the view model. The rows of the dragged nodes are collected and
        ''' the target node is expanded before the view model's Drop call; the grid is reloaded only
        ''' if that call reports success. Every path after the null check marks the event handled,
        ''' including the early returns, because the Finally block runs for them too.
        ''' </summary>
        Private Sub OnTreeNodeDrop(sender As Object, e As TreeListDropEventArgs)
            If e Is Nothing Then
                Return
            End If

            If _isDropping Then
                e.Handled = True
                Return
            End If

            Try
                _isDropping = True

                If ViewModel IsNot Nothing Then
                    If e.TargetNode Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows.Count <> 0 Then
                        ' ok
                    Else
                        Return
                    End If
                Else
                    Return
                End If

                Dim nodes As New RowSet()
                For Each item In e.DraggedRows
                    Dim node = TryCast(item, TreeListNode)
                    If node IsNot Nothing Then
                        Dim draggedRow = TryCast(node.Content, Row)
                        If draggedRow IsNot Nothing Then
                            nodes.Add(draggedRow)
                        End If
                    End If
                Next

                Dim targetRow = TryCast(e.TargetNode.Content, Row)
                If nodes Is Nothing OrElse targetRow Is Nothing Then
                    Return
                End If

                ' The target is expanded even when the view model then rejects the drop.
                e.TargetNode.IsExpanded = True

                Dim message As String = String.Empty

                If ViewModel.Drop(nodes, targetRow, message) Then
                    treeListControl.RefreshData()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                e.Handled = True
                _isDropping = False
            End Try
        End Sub

        ''' <summary>
        ''' After a completed drop, passes the dragged rows and the target to the view model and
        ''' starts its notification timer. Unlike the drop handler, it leaves the event unhandled.
        ''' </summary>
        Private Sub OnTreeNodeDropped(sender As Object, e As TreeListDroppedEventArgs)
            If e Is Nothing Then
                Return
            End If

            If _isEndingDrop Then
                Return
            End If

            Try
                _isEndingDrop = True

                If ViewModel IsNot Nothing Then
                    If e.TargetNode Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows.Count <> 0 Then
                        ' ok
                    Else
                        Return
                    End If
                Else
                    Return
                End If

                Dim nodes As New RowSet()
                For Each item In e.DraggedRows
                    Dim node = TryCast(item, TreeListNode)
                    If node IsNot Nothing Then
                        Dim draggedRow = TryCast(node.Content, Row)
                        If draggedRow IsNot Nothing Then
                            nodes.Add(draggedRow)
                        End If
                    End If
                Next

                Dim targetRow = TryCast(e.TargetNode.Content, Row)
                If nodes Is Nothing OrElse targetRow Is Nothing Then
                    Return
                End If

                Dim message As String = String.Empty
                ViewModel.Dropped(nodes, targetRow, message)
                ViewModel.StartNotificationTimer()

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _isEndingDrop = False
            End Try
        End Sub

        ''' <summary>
        ''' Closes the refusal popup first, even when the event arguments are missing. It then tells
        ''' the view model which rows left the tree; those rows are read from the drag source rather
        ''' than from the event itself.
        ''' </summary>
        Private Sub OnTreeNodeDragLeave(sender As Object, e As DragLeaveEventArgs)
            Me._cannotDragTooltip.IsEnabled = False
            Me._cannotDragTooltip.IsOpen = False
            Me._cannotDragTooltip.Child = Nothing

            If e Is Nothing Then
                Return
            End If

            If _isDragLeaving Then
                Return
            End If

            Try
                _isDragLeaving = True

                If ViewModel IsNot Nothing Then
                    If e.SourceManager Is Nothing Then
                        Return
                    End If

                    If e.SourceManager.DraggingRows Is Nothing Then
                        Return
                    End If

                    If e.SourceManager.DraggingRows.Count <> 0 Then
                        ' ok
                    Else
                        Return
                    End If
                Else
                    Return
                End If

                Dim nodes As New RowSet()
                For Each item In e.SourceManager.DraggingRows
                    Dim treenode = TryCast(item, TreeListNode)
                    If treenode IsNot Nothing Then
                        Dim draggedRow = TryCast(treenode.Content, Row)
                        If draggedRow IsNot Nothing Then
                            nodes.Add(draggedRow)
                        End If
                    End If
                Next

                Dim message As String = String.Empty
                ViewModel.DragLeave(nodes, message)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _isDragLeaving = False
            End Try
        End Sub

        ''' <summary>
        ''' Allows dropping only into a node, never before or after one. Dropping a node onto itself
        ''' or onto one of its own descendants is refused. For the rest, the view model decides. The
        ''' event is marked handled in the Finally block, while the re-entrancy return leaves
        ''' AllowDrop untouched.
        ''' </summary>
        Private Sub OnTreeNodeDragOver(sender As Object, e As TreeListDragOverEventArgs)
            If e Is Nothing Then
                Return
            End If

            If _isDraggingOver Then
                Return
            End If

            Try
                _isDraggingOver = True

                If e.DropTargetType <> DropTargetType.InsertRowsIntoNode Then
                    e.AllowDrop = False
                    Return
                End If

                If ViewModel IsNot Nothing Then
                    If e.TargetNode Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows Is Nothing Then
                        Return
                    End If

                    If e.DraggedRows.Count <> 0 Then
                        ' ok
                    Else
                        Return
                    End If
                Else
                    Return
                End If

                Dim nodes As New RowSet()

                For Each item In e.DraggedRows
                    Dim node = TryCast(item, TreeListNode)
                    If node IsNot Nothing Then
                        ' For example, dragging A, with child B and grandchild C, onto C is caught
                        ' by the descendant check and refused.
                        If IsTargetNodeEqualToSourceNode(node, e.TargetNode) Then
                            e.AllowDrop = False
                            Return
                        ElseIf IsTargetNodeChildOfSourceNode(node, e.TargetNode) Then
                            e.AllowDrop = False
                            Return
                        Else
                            Dim draggedRow = TryCast(node.Content, Row)
                            If draggedRow IsNot Nothing Then
                                nodes.Add(draggedRow)
                            End If
                        End If
                    End If
                Next

                Dim target As Row = Nothing

                If e.TargetNode IsNot Nothing Then
                    target = TryCast(e.TargetNode.Content, Row)
                End If

                If nodes Is Nothing OrElse target Is Nothing Then
                    Return
                End If

                ' The target row's text is routed through RowToString and from there to the view
                ' model.
                target.ToStringCallback = AddressOf RowToString

                Dim message As String = String.Empty
                If Not ViewModel.DragOver(nodes, target, message) Then
                    e.AllowDrop = False
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _isDraggingOver = False

                e.Handled = True
            End Try
        End Sub

        ''' <summary>
        ''' A drag starts from a single node. It is refused when there is no node, no view model, or
        ''' the selection cannot change; otherwise the view model's StartDrag decides. When it
        ''' refuses with a non-empty message, the popup shows a fixed heading above the view model's
        ''' DragDropErrorMessage, and OnTreeListMouseMove then keeps it next to the pointer.
        ''' </summary>
        Private Sub OnTreeNodeStartDrag(sender As Object, e As TreeListStartDragEventArgs)
            If e Is Nothing Then
                Return
            End If

            If _isStartingDrag Then
                Return
            End If

            Try
                _isStartingDrag = True
                e.CanDrag = True

                If e.Node Is Nothing Then
                    e.CanDrag = False
                    Return
                End If

                If ViewModel Is Nothing Then
                    e.CanDrag = False
                    Return
                End If

                If Not ViewModel.CanChangeSelection Then
                    e.CanDrag = False
                    Return
                End If

                Dim nodes As New RowSet()

                If e.Node IsNot Nothing Then
                    Dim startRow = TryCast(e.Node.Content, Row)

                    If startRow IsNot Nothing Then
                        startRow.ToStringCallback = AddressOf RowToString
                        nodes.Add(startRow)
                    End If
                End If

                Dim message As String = String.Empty
                If Not ViewModel.StartDrag(nodes, message) Then
                    e.CanDrag = False
                    If Not String.IsNullOrEmpty(message) Then
                        Dim errorBorder As New Border()
                        errorBorder.BorderThickness = New Thickness(1)
                        errorBorder.BorderBrush = New SolidColorBrush(Colors.Black)
                        errorBorder.CornerRadius = New CornerRadius(5)
                        ' FindResource throws if the brush key is missing; the exception is logged
                        ' and the popup is not opened.
                        errorBorder.Background = TryCast(FindResource("GridColumnHeaderBackgroundBrush"), Brush)

                        Dim childStackPanel As New StackPanel() With {
                            .Orientation = Orientation.Vertical
                        }

                        Dim headerText As New TextBlock() With {
                            .Text = My.Resources.Not_Supported,
                            .Margin = New Thickness(10, 10, 10, 0),
                            .TextWrapping = TextWrapping.Wrap,
                            .Foreground = New SolidColorBrush(Colors.White),
                            .FontWeight = FontWeights.Bold
                        }

                        childStackPanel.Children.Add(headerText)

                        childStackPanel.Children.Add(New TextBlock() With {
                            .Text = ViewModel.DragDropErrorMessage,
                            .Margin = New Thickness(10, 0, 10, 10),
                            .TextWrapping = TextWrapping.Wrap,
                            .Foreground = New SolidColorBrush(Colors.White),
                            .FontWeight = FontWeights.Bold
                        })

                        errorBorder.Child = childStackPanel

                        Me._cannotDragTooltip.Child = errorBorder
                        Me._cannotDragTooltip.AllowsTransparency = True
                        Me._cannotDragTooltip.IsEnabled = True
                        Me._cannotDragTooltip.IsOpen = True

                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _isStartingDrag = False
            End Try
        End Sub

        ''' <summary>
        ''' Returns the view model's text for a row. The result is an empty string for Nothing, for
        ''' a missing view model, or when the call fails.
        ''' </summary>
        Private Function RowToString(dataRow As Row) As String
            Try
                If dataRow Is Nothing Then
                    Return String.Empty
                End If

                If ViewModel Is Nothing Then
                    Return String.Empty
                End If

                Return ViewModel.RowToString(dataRow)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return String.Empty
            End Try
        End Function


        ''' <summary>
        ''' Searches all descendants of the source node depth-first and returns True as soon as the
        ''' target is found. The source node itself counts as False; IsTargetNodeEqualToSourceNode
        ''' handles that case. For example, for A &gt; B &gt; C, with source A and target C, the
        ''' search finds C under B.
        ''' </summary>
        Private Shared Function IsTargetNodeChildOfSourceNode(sourceNode As TreeListNode, targetNode As TreeListNode) As Boolean
            Try
                If sourceNode Is Nothing Then
                    Return False
                End If

                If targetNode Is Nothing Then
                    Return False
                End If

                If Object.ReferenceEquals(sourceNode, targetNode) Then
                    Return False
                End If

                If sourceNode.HasChildren = False Then
                    Return False
                End If

                For Each node In sourceNode.Nodes
                    If Object.ReferenceEquals(node, targetNode) Then
                        Return True
                    End If

                    If IsTargetNodeChildOfSourceNode(node, targetNode) = True Then
                        Return True
                    End If
                Next

                Return False
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Reference comparison of the two nodes; False when either of them is Nothing.
        ''' </summary>
        Private Shared Function IsTargetNodeEqualToSourceNode(sourceNode As TreeListNode, targetNode As TreeListNode) As Boolean
            Try
                If sourceNode Is Nothing Then
                    Return False
                End If

                If targetNode Is Nothing Then
                    Return False
                End If

                Return Object.ReferenceEquals(sourceNode, targetNode)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False
        End Function

#End Region

#Region "Treeview Edit Events"

#Region "CellEditor"

#Region "Full row editing events"

        ''' <summary>
        ''' Decides whether a data cell may open its editor; the auto-filter row always may.
        ''' Refusals caused by a missing column name, a read-only column or editing not being
        ''' allowed are final. Refusals caused by data not yet loaded, content that is not a Row, a
        ''' row that is not the selected item, or an unfilled data field set _wasEditorRejected, so
        ''' OnVmEditDataLoaded can retry. Any exception also cancels.
        ''' </summary>
        Private Sub OnShowingEditor(sender As Object, e As TreeListShowingEditorEventArgs)
            Try
                _wasEditorRejected = False
                _currentValue = Nothing
                If e.RowHandle = GridControl.AutoFilterRowHandle Then
                    Return
                End If

                If e.Node Is Nothing Then
                    Return
                End If

                Dim columnname = GetColumnName(e.Column)

                If String.IsNullOrEmpty(columnname) Then
                    TraceLog.Logger.LogVerbose("ShowingEditor: Failed to get column name.")
                    e.Cancel = True
                    Return
                End If

                Dim columnViewModel = TryCast(e.Column.DataContext, ListColumnViewModel)

                If columnViewModel Is Nothing OrElse columnViewModel.IsReadOnly Then
                    TraceLog.Logger.LogVerbose("ShowingEditor: Column.DataContext is empty or readonly.")
                    e.Cancel = True
                    Return
                End If

                If ViewModel Is Nothing OrElse ViewModel.IsEditingAllowed = False Then
                    TraceLog.Logger.LogVerbose("ShowingEditor: List ViewModel is empty or readonly.")
                    e.Cancel = True
                    Return
                End If

                If ViewModel.IsEditDataLoaded = False Then
                    TraceLog.Logger.LogVerbose("ShowingEditor postponed: Data is not loaded")
                    e.Cancel = True
                    _wasEditorRejected = True
                    Return
                End If

                If e.Node Is Nothing Then
                    e.Cancel = True
                    _wasEditorRejected = True
                    Return
                End If

                Dim editorRow As Row = TryCast(e.Node.Content, Row)
                If editorRow Is Nothing Then
                    TraceLog.Logger.LogVerbose("ShowingEditor postponed: Editor Row is not a RowDataContainer")
                    e.Cancel = True
                    _wasEditorRejected = True
                    Return
                End If

                ' Editing is allowed only on the view model's selected row, compared by reference.
                If Not Object.ReferenceEquals(editorRow, ViewModel.SelectedItem) Then
                    TraceLog.Logger.LogVerbose("ShowingEditor postponed: Editor Row and Selected Item are not equal.")
                    e.Cancel = True
                    _wasEditorRejected = True
                    Return
                End If

                Dim _dataFieldFilled As Boolean
                ' The view model fills the column's data field and reports through the ByRef flag
                ' whether that worked.
                ViewModel.FillColumDataField(columnViewModel, _dataFieldFilled)

                If (Not _dataFieldFilled) Then
                    e.Cancel = True
                    _wasEditorRejected = True
                    Return
                End If

                _wasEditorRejected = False
            Catch ex As Exception
                e.Cancel = True
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' In the auto-filter row, a button editor's placement for the null-value button is bound
        ''' to its own EditValue through the ClearButtonPlacementConvertor resource. For data rows,
        ''' the value at the start of editing is stored in _currentValue; a RichtextEdit supplies
        ''' its ValueObject instead of EditValue.
        ''' </summary>
        Private Sub OnShownEditor(sender As Object, e As TreeListEditorEventArgs)
            Try
                If (TypeOf e.Editor Is ButtonEdit) AndAlso (e.RowHandle = GridControl.AutoFilterRowHandle) Then
                    Dim clearButtonPlacementBinding As New Binding()
                    clearButtonPlacementBinding.RelativeSource = New RelativeSource(RelativeSourceMode.Self)
                    clearButtonPlacementBinding.Path = New PropertyPath("EditValue")
                    clearButtonPlacementBinding.Converter = CType(CType(e.Editor, ButtonEdit).FindResource("ClearButtonPlacementConvertor"), IValueConverter)
                    e.Editor.SetBinding(DevExpress.Xpf.Editors.ButtonEdit.NullValueButtonPlacementProperty, clearButtonPlacementBinding)
                End If
                Dim columnName = GetColumnName(e.Column)

                If String.IsNullOrEmpty(columnName) Then
                    e.Handled = True
                    Return
                End If

                If e.Node Is Nothing Then
                    e.Handled = True
                    Return
                End If

                Dim editorRow As Row = TryCast(e.Node.Content, Row)
                If editorRow Is Nothing Then
                    e.Handled = True
                    Return
                End If

                If ViewModel Is Nothing Then
                    e.Handled = True
                    Return
                End If

                If ViewModel.IsEditingAllowed = False Then
                    e.Handled = True
                    Return
                End If

                If ViewModel.IsEditDataLoaded = False Then
                    e.Handled = True
                    Return
                End If

                Dim richeditEditor = TryCast(e.Editor, Global.Renlarex.Shared.ControlCenter.Controller.Shared.Controls.RichtextEdit)
                If richeditEditor Is Nothing Then
                    _currentValue = e.Editor.EditValue
                Else
                    _currentValue = richeditEditor.ValueObject
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                e.Handled = True
            End Try
        End Sub

        ''' <summary>
        ''' Sends the old and new value to the view model. If the change is not applied, the editor
        ''' is set back to the value it had when it opened. _currentValue is cleared in the Finally
        ''' block on every path, including early returns.
        ''' </summary>
        Private Sub OnHiddenEditor(sender As Object, e As TreeListEditorEventArgs)
            Try
                Dim columnName = GetColumnName(e.Column)

                If String.IsNullOrEmpty(columnName) Then
                    Return
                End If

                If e.Node Is Nothing Then
                    e.Handled = True
                    Return
                End If

                Dim editorRow As Row = TryCast(e.Node.Content, Row)
                If editorRow Is Nothing Then
                    Return
                End If

                If ViewModel Is Nothing Then
                    Return
                End If

                If ViewModel.IsEditingAllowed = False Then
                    Return
                End If

                Dim wasValueApplied As Boolean
                Dim newValue As Object
                If e.Editor Is Nothing Then
                    Return
                End If

                Dim richeditEditor = TryCast(e.Editor, Global.Renlarex.Shared.ControlCenter.Controller.Shared.Controls.RichtextEdit)
                If richeditEditor Is Nothing Then
                    newValue = e.Editor.EditValue
                Else
                    newValue = richeditEditor.ValueObject
                End If

                ViewModel.UpdateDataEditFields(TryCast(e.Column.DataContext, ListColumnViewModel), _currentValue, newValue, wasValueApplied)

                If Not wasValueApplied Then
                    If richeditEditor Is Nothing Then
                        e.Editor.EditValue = _currentValue
                    Else
                        richeditEditor.ValueObject = _currentValue
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _currentValue = Nothing
            End Try
        End Sub

#End Region

#Region "Checkbox editing event"

        ''' <summary>
        ''' Handles only popups closed normally; other close modes change nothing. The editor value
        ''' is posted to the cell before the view model is asked to apply it. If it is applied, the
        ''' new value becomes the baseline for later comparisons; if not, the close event is marked
        ''' handled.
        ''' </summary>
        Public Sub OnEditorPopupClosed(sender As Object, e As ClosePopupEventArgs)
            Dim fe As FrameworkElement
            Dim cd As EditGridCellData
            Dim wasValueApplied As Boolean
            Try
                If e.CloseMode <> PopupCloseMode.Normal Then
                Else
                    fe = TryCast(sender, FrameworkElement)
                    If fe IsNot Nothing Then
                        cd = TryCast(fe.DataContext, EditGridCellData)
                        If cd IsNot Nothing Then
                            cd.View.PostEditor()
                            If ViewModel Is Nothing Then Exit Try
                            If ViewModel.IsEditingAllowed = False Then Exit Try
                            ViewModel.UpdateDataEditFields(TryCast(cd.Column.DataContext, ListColumnViewModel), _currentValue, e.EditValue, wasValueApplied)
                            If wasValueApplied Then
                                _currentValue = e.EditValue
                            Else
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Applies a check-box change only while the grid is editing and the check editor is
        ''' active, so changes that arrive while the editor is inactive are ignored. On success the
        ''' checked value becomes the new baseline; otherwise the event is marked handled.
        ''' </summary>
        Public Sub OnEditorCheckedChanged(sender As Object, e As RoutedEventArgs)
            Dim cd As EditGridCellData
            Dim wasValueApplied As Boolean
            Try
                If treeListControl Is Nothing Then Return
                If treeTableView Is Nothing Then Return
                If treeTableView.IsEditing = False Then Exit Try
                If ViewModel Is Nothing Then Exit Try
                If ViewModel.IsEditingAllowed = False Then Exit Try

                Dim checkEditor = TryCast(sender, CheckEdit)
                If checkEditor Is Nothing OrElse checkEditor.IsEditorActive = False Then Exit Try
                cd = TryCast(checkEditor.DataContext, EditGridCellData)
                If cd Is Nothing Then Exit Try

                cd.View.PostEditor()
                ViewModel.UpdateDataEditFields(TryCast(cd.Column.DataContext, ListColumnViewModel), _currentValue, checkEditor.EditValue, wasValueApplied)
                If wasValueApplied Then
                    _currentValue = checkEditor.EditValue
                Else
                    e.Handled = True
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Public Sub OnCheckEditPreviewMouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
            Try
                If treeListControl Is Nothing Then Return
                If treeTableView Is Nothing Then Return
                If treeTableView.IsEditing = False Then Exit Try
                If ViewModel Is Nothing Then Exit Try
                If ViewModel.IsEditingAllowed = False Then Exit Try

                Dim checkEditor = TryCast(sender, CheckEdit)
                If checkEditor Is Nothing OrElse checkEditor.IsEditorActive = False Then Exit Try
                ' CBool turns a Nothing value into False, so the editor always holds True or False
                ' here.
                checkEditor.EditValue = CBool(checkEditor.EditValue)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#End Region

#End Region

#Region "Dispose"

        ''' <summary>
        ''' Set only by Dispose(Boolean). ThrowIfObjIsDisposed and the early return in Dispose read
        ''' it.
        ''' </summary>
        Public Property IsDisposed As Boolean
            Get
                Return _isDisposed
            End Get
            Private Set(value As Boolean)
                _isDisposed = value
            End Set
        End Property

        Protected Overrides Sub Finalize()
            ' Runs Dispose with disposing set to False, which skips detaching the column handlers.
            Dispose(False)
            MyBase.Finalize()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Finalization is suppressed because the full cleanup has already run.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Throws ObjectDisposedException, naming the view, once Dispose has run.
        ''' </summary>
        Public Sub ThrowIfObjIsDisposed()
            If Me.IsDisposed = True Then
                Throw New ObjectDisposedException("TreePartView")
            End If
        End Sub

        ''' <summary>
        ''' Runs only once; later calls return immediately. With disposing set to True, the
        ''' serializer handler is detached from every tracked column and the tracking list is
        ''' cleared. In both modes, the view model is told that the view is no longer loaded, and
        ''' then the object is marked as disposed.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If IsDisposed Then
                Return
            End If

            If disposing Then
                For Each item In _columnsWithEvents
                    item.RemoveHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf Column_OnAllowProperty))
                Next

                _columnsWithEvents.Clear()
            End If

            If ViewModel IsNot Nothing Then
                ViewModel.ViewIsLoaded = False
            End If

            IsDisposed = True
        End Sub

#End Region

    End Class
End Namespace
