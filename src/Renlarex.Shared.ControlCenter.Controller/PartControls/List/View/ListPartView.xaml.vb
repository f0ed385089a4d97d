' Implements the WPF view of a list part, in which a DevExpress GridControl shows the rows of a
' ListPartViewModel that serves as the control's DataContext. Setting the ViewModel property moves
' the view's handlers to the new view model. Through those events the view model asks the view for
' grid-derived answers, such as the filtered row count and the visible total summaries, and tells
' it when to refresh. Consumers drive the list through the IListPartView members, which check for
' a missing view model or empty input, hand the work to the view model or the grid, and log
' exceptions. A refresh cycle calls UpdatePartialBefore and then UpdatePartialCompleted, and
' Dispose releases the selection view and hands the view model's disposal to the dispatcher.
Imports Renlarex.Core.Data
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.ViewModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.ViewModelBases
Imports Renlarex.Shared.ControlCenter.Theme
Imports Renlarex.Shared.Presentation.Infrastructure.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Infrastructure
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Core.Serialization
Imports DevExpress.Data
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.Windows.Input
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports Renlarex.Shared.Presentation.Infrastructure.Facade

Namespace PartControls.List.View

    Partial Friend Class ListPartView
        Inherits UserControl
        Implements IDisposable, IListPartView, System.Windows.Markup.IComponentConnector

#Region "Constants"

        ' Tags for expressions in summaries

        Const DefaultPrefixSum As String = "Sum = "


#End Region
#Region "Private (and custom public) events, fields, constructor"



        Private ReadOnly _operatorsComplete As New FilterOperatorCollection(False)
        Private ReadOnly _presenter As ListPartControl
        Private _currentValue As Object

        ''' <summary>
        ''' Die Grid-Control des ControlCenters
        ''' </summary>
        ''' <remarks>Wird dazu benötigt, die Spaltenbreite nach Initialisierung anpassen zu können.</remarks>
        Private _controlCenterGrid As Grid

        Private _wasEditorRejected As Boolean

        Private _hasClickedForDragging As Boolean
        Private _dragStartPositionRelativeToListGridControl As Point
        Private _scrollOnDragOverTriggerd As Boolean
        Private _previousAdornedElement As UIElement
        Private _loadedEventExecuted As Boolean = False

        ''' <summary>
        ''' Columns that already carry the serializer AllowProperty handler, so that
        ''' SetColumnNamesAndEvents attaches it only once per column even though it walks the whole
        ''' column list on every change.
        ''' </summary>
        Private ReadOnly _columnsWithEvents As New List(Of GridColumn)
        Private ReadOnly _partControlInitMonitor As New SimpleLambdaCountMonitor(AddressOf OnIsInitBegin, AddressOf OnIsInitEnd)
        Private _oldRowAnimationKind As RowAnimationKind
        Private ReadOnly _disableListRowAnimationMonitor As New SimpleLambdaCountMonitor(AddressOf OnDisableListRowAnimationBegin, AddressOf OnDisableListRowAnimationEnd)
        Private _disableListRowAnimationGuard As IDisposable
        Private _ignoreSelectionWhileAsyncOperationCompletedGuard As IDisposable

        Private _isChangingTotalSummaryCollection As Boolean
        Private ReadOnly _suppressUpdateButtonBar As New SimpleCountMonitor()
        Private _blockTotalSummary As Boolean

        Private _totalSummaryCollectionChangedAttached As Boolean

        ''' <summary>
        ''' These WithEvents fields are filled when InitializeComponent connects the XAML elements
        ''' through IComponentConnector, so they are Nothing until that call has run in the
        ''' constructor.
        ''' </summary>
        Friend WithEvents ListPartControlGrid As Grid
        Friend WithEvents SearchControl As GridSearchControlForListPart
        Friend WithEvents Filter As FilterConfigurationView2
        Friend WithEvents MoreDataAvaibleText As TextBlock
        Friend WithEvents ColumnChooserColumn As ColumnDefinition
        Friend WithEvents Selection As Border
        Friend WithEvents ListGridControl As GridControl
        Friend WithEvents ListTableView As TableViewForListPart
        Friend WithEvents ColumnChooserSplitter As GridSplitter
        Friend WithEvents ColumnChooserGrid As Grid
        Friend WithEvents ColumnChooserHeader As Border
        Friend WithEvents CtlColumnChooser As ListColumnChooserControl
        Friend WithEvents NotificationPane As ContentControl


#End Region

        Private ReadOnly Property IsDataSelected As Boolean
            Get
                ' The mode decides which view model member counts: in multiselect mode the
                ' SelectedItems list must hold at least one entry, otherwise SelectedItem must be
                ' set.
                Try
                    If ViewModel Is Nothing Then Return False
                    If ViewModel.IsMultiselect Then
                        Return ViewModel.SelectedItems IsNot Nothing AndAlso ViewModel.SelectedItems.Count > 0
                    Else
                        Return ViewModel.SelectedItem IsNot Nothing
                    End If
                Catch ex As Exception
                    ' Any failure while reading the view model is logged and reported as no
                    ' selection, so callers never see an exception from this property.
                    TraceLog.Logger.LogError(ex)
                    Return False
                End Try
            End Get
        End Property

#Region "Construction, Destruction (and custom public) events, fields"

        ''' <summary>
        ''' The presenter is required and is checked only after InitializeComponent, so a Nothing
        ''' part still throws ArgumentNullException once the visual tree has been built.
        ''' </summary>
        Sub New(ByVal part As ListPartControl)

            ' Dieser Aufruf ist für den Designer erforderlich.
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            ' Max-Height dieses Controls so setzten, dass es der aktuellen maximalen Höhe des Bildschirms entspricht
            ListGridControl.MaxHeight = SystemParameters.VirtualScreenHeight

            'Disable the default ColumnChooserControl. We have our own.
            ListTableView.ColumnChooserFactory = New EmptyListColumnChooser()

            ' Columns declared in XAML already exist when this handler is attached, and they are
            ' processed at the next Add, Replace or Reset, because the handler walks the whole
            ' column list and not only the new items.
            AddHandler ListGridControl.Columns.CollectionChanged, AddressOf SetColumnNamesAndEvents

            If part Is Nothing Then Throw New ArgumentNullException(NameOf(part))
            _presenter = part

            'Hide scroll bars if in preview mode
            If _presenter.IsPreview Then
                ' Both scrollbars are hidden for a preview part, so the list can't be scrolled
                ' there.
                ListTableView.HorizontalScrollbarVisibility = ScrollBarVisibility.Hidden
                ListTableView.VerticalScrollbarVisibility = ScrollBarVisibility.Hidden
            End If

            ' Die maximale Grösse des ListGridControl an den Part weitergeben
            Dim bs As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
            ' The service lookup may return Nothing when no BasePartService is registered under
            ' the part's ServiceGuid, and then no maximum size is passed on.
            If bs IsNot Nothing Then
                bs.MaxSize = New Size(ListGridControl.ActualWidth, ListGridControl.ActualHeight)
            End If

            'Bring target into view if Pinned filter is applied
            AddHandler Me.RequestBringIntoView, AddressOf OnRequestBringIntoView
        End Sub
        Protected Overridable Overloads Sub Dispose(disposing As Boolean)
            ' Work happens only on an explicit Dispose; the finalizer path (disposing = False)
            ' leaves the view model alone.
            If disposing Then
                If ViewModel IsNot Nothing Then
                    Me.ViewModel.ViewIsLoaded = False

                    'Free DocumentViews to increase performance
                    If Me.Selection.Child IsNot Nothing Then
                        ' Clearing the child's DataContext before removing it stops the detached
                        ' selection view from keeping its bound data.
                        DirectCast(Me.Selection.Child, FrameworkElement).DataContext = Nothing
                        Me.Selection.Child = Nothing
                    End If

                    ' The view model is captured in a local so the deferred call disposes this
                    ' instance even if DataContext changes before the dispatcher reaches
                    ' ApplicationIdle.
                    Dim oldViewModel = Me.ViewModel
                    Me.Dispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.ApplicationIdle,
                                              Sub()
                                                  oldViewModel.Dispose()
                                              End Sub)

                End If
            End If
        End Sub

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            ' Dispose(True) has already done the cleanup, so the finalizer is suppressed.
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' The view model is the DataContext. Setting it moves the view's handlers from the old view
        ''' model's events to the new one's.
        ''' </summary>
        Public Property ViewModel() As ListPartViewModel Implements IListPartView.ViewModel
            Get
                Return TryCast(Me.DataContext, ListPartViewModel)
            End Get
            Set(value As ListPartViewModel)
                ' Handlers are removed from the old instance before DataContext changes. Assigning
                ' the same instance again removes and then re-adds each handler, so every event
                ' stays subscribed exactly once.
                Dim oldViewModel = Me.ViewModel
                If oldViewModel IsNot Nothing Then
                    RemoveHandler oldViewModel.QueryRecordCount, AddressOf OnVmQueryRecordCount
                    RemoveHandler oldViewModel.QueryTotalSummaries, AddressOf OnVmQueryTotalSummaries
                    RemoveHandler oldViewModel.EditDataLoading, AddressOf OnVmEditDataLoading
                    RemoveHandler oldViewModel.EditDataLoaded, AddressOf OnVmEditDataLoaded
                    RemoveHandler oldViewModel.EditDataFieldValueChanged, AddressOf OnVmEditDataFieldValueChanged
                    RemoveHandler oldViewModel.SelectedItemsChanged, AddressOf OnVmSelectedItemsChanged
                    RemoveHandler oldViewModel.SelectedItemChanged, AddressOf OnVmSelectedItemChanged
                    RemoveHandler oldViewModel.SelectedItemCanceled, AddressOf OnVmSelectedItemCanceled
                    RemoveHandler oldViewModel.GetColumnInfos, AddressOf OnVmGetColumnInfos
                    RemoveHandler oldViewModel.NeedsRefreshTotalLine, AddressOf OnVmNeedsTotalLineRefresh
                    RemoveHandler oldViewModel.NeedsRefresh, AddressOf OnVmNeedsRefresh
                    RemoveHandler oldViewModel.NeedsRefreshSelection, AddressOf OnVmNeedsRefreshSelection
                    RemoveHandler oldViewModel.NeedsRefreshScrollPosition, AddressOf OnVmNeedsRefreshScrollPosition
                    RemoveHandler oldViewModel.ShouldIgnoreSelectionChange, AddressOf OnVmShouldIgnoreSelectionChange
                    RemoveHandler oldViewModel.DataLoaded, AddressOf OnVmDataLoaded
                    RemoveHandler oldViewModel.ExceptionOccured, AddressOf OnVmExceptionOccured
                    RemoveHandler oldViewModel.PropertyChanged, AddressOf OnVmPropertyChanged
                End If
                ' Assigning Nothing leaves the view with no DataContext and no subscriptions.
                ' Every getter that reads ViewModel then takes its Nothing branch.
                Me.DataContext = value
                If value IsNot Nothing Then
                    AddHandler value.QueryRecordCount, AddressOf OnVmQueryRecordCount
                    AddHandler value.QueryTotalSummaries, AddressOf OnVmQueryTotalSummaries
                    AddHandler value.EditDataLoading, AddressOf OnVmEditDataLoading
                    AddHandler value.EditDataLoaded, AddressOf OnVmEditDataLoaded
                    AddHandler value.EditDataFieldValueChanged, AddressOf OnVmEditDataFieldValueChanged
                    AddHandler value.SelectedItemsChanged, AddressOf OnVmSelectedItemsChanged
                    AddHandler value.SelectedItemChanged, AddressOf OnVmSelectedItemChanged
                    AddHandler value.SelectedItemCanceled, AddressOf OnVmSelectedItemCanceled
                    AddHandler value.GetColumnInfos, AddressOf OnVmGetColumnInfos
                    AddHandler value.NeedsRefreshTotalLine, AddressOf OnVmNeedsTotalLineRefresh
                    AddHandler value.NeedsRefresh, AddressOf OnVmNeedsRefresh
                    AddHandler value.NeedsRefreshSelection, AddressOf OnVmNeedsRefreshSelection
                    AddHandler value.NeedsRefreshScrollPosition, AddressOf OnVmNeedsRefreshScrollPosition
                    AddHandler value.ShouldIgnoreSelectionChange, AddressOf OnVmShouldIgnoreSelectionChange
                    AddHandler value.DataLoaded, AddressOf OnVmDataLoaded
                    AddHandler value.ExceptionOccured, AddressOf OnVmExceptionOccured
                    AddHandler value.PropertyChanged, AddressOf OnVmPropertyChanged
                End If
            End Set
        End Property

        ''' <summary>
        ''' Answers the view model's count query by writing into e.Value. If the grid or its
        ''' DataController is missing, or no row list comes back, e.Value keeps whatever the caller
        ''' put there.
        ''' </summary>
        Private Sub OnVmQueryRecordCount(sender As Object, e As EventArgs(Of Integer))
            If ListGridControl Is Nothing OrElse ListGridControl.DataController Is Nothing Then
                Exit Sub
            End If

            ' Lädt alle Daten im ListGridControl und berechnet deren Anzahl
            Dim rows As IList = ListGridControl.DataController.GetAllFilteredAndSortedRows()

            If rows IsNot Nothing Then
                ' The count covers the rows that remain after the grid's filter, in sorted order.
                ' For example, 500 source rows with a filter matching 42 give 42.
                e.Value = rows.Count
            End If
        End Sub

        Private Sub OnVmQueryTotalSummaries(sender As Object, e As EventArgs(Of List(Of Tuple(Of String, ListPartSummaryType))))
            ' Dispatcher.Invoke is synchronous, so the list in e.Value is filled on the UI thread
            ' before this handler returns to the view model, even when the event is raised from a
            ' background thread.
            Me.Dispatcher.Invoke(New QueryTotalSummariesDelegate(AddressOf QueryTotalSummaries), e.Value)
        End Sub

        Private Delegate Sub QueryTotalSummariesDelegate(list As List(Of Tuple(Of String, ListPartSummaryType)))
        
        ''' <summary>
        ''' Appends to the list it is given and never clears it. When the grid or its TotalSummary
        ''' is missing, the list is left unchanged.
        ''' </summary>
        Private Sub QueryTotalSummaries(list As List(Of Tuple(Of String, ListPartSummaryType)))
            Dim col As GridSummaryItemCollection
            If ListGridControl IsNot Nothing Then
                col = ListGridControl.TotalSummary
                If col Is Nothing Then Return
                For Each item As GridSummaryItem In col
                    ' Hidden summary items are skipped, so only the totals the user can see reach
                    ' the view model.
                    If Not item.Visible Then
                        Continue For
                    End If
                    Dim type As ListPartSummaryType = GetListPartSummaryType(item)

                    ' Add the item into the list
                    list.Add(New Tuple(Of String, ListPartSummaryType)(item.FieldName, type))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Maps a DevExpress summary type to the list part's own enum. Custom summaries are told
        ''' apart by the string form of their Tag. A custom tag that matches none of the three
        ''' cases, or any other SummaryItemType, leaves the enum's default value.
        ''' </summary>
        Private Function GetListPartSummaryType(item As SummaryItemBase) As ListPartSummaryType
            Dim type As ListPartSummaryType

            Select Case item.SummaryType
                Case SummaryItemType.Average
                    type = ListPartSummaryType.Avg
                Case SummaryItemType.Count
                    type = ListPartSummaryType.Count
                Case SummaryItemType.Max
                    type = ListPartSummaryType.Max
                Case SummaryItemType.Min
                    type = ListPartSummaryType.Min
                Case SummaryItemType.Sum
                    type = ListPartSummaryType.Sum
                Case SummaryItemType.Custom

                    Select Case item.Tag.ToString
                        Case TagAll
                            type = ListPartSummaryType.TotalSum
                        Case TagInfo
                            type = ListPartSummaryType.SingleValue
                        Case TagSelected
                            type = ListPartSummaryType.SelectedSum
                    End Select
            End Select

            Return type
        End Function

        Private Sub OnVmPropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            Select Case e.PropertyName
                ' An empty property name means that all properties changed, so the button bar is
                ' rebuilt as for any listed property.
                Case ""
                    UpdateButtonBar()

                ' Only the four visibility flags below affect the button bar. Changes to any other
                ' property are ignored here.
                Case NameOf(ListPartViewModel.IsAutoFilterRowVisible)
                    UpdateButtonBar()

                Case NameOf(ListPartViewModel.IsTotalSummaryVisible)
                    UpdateButtonBar()
                Case NameOf(ListPartViewModel.IsColumnChooserVisible)
                    UpdateButtonBar()
                Case NameOf(ListPartViewModel.IsGroupPanelVisible)
                    UpdateButtonBar()

            End Select
        End Sub

#End Region

#Region "Items"

        ''' <summary>
        ''' Alle Rows
        ''' </summary>
        Public ReadOnly Property Items As CollectionView Implements IListPartView.Items
            Get
                Try
                    ' The CollectionView belongs to the view model. The getter returns Nothing
                    ' when there is no view model or when reading it throws.
                    If ViewModel IsNot Nothing Then
                        Return ViewModel.ItemsSourceView
                    End If
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try

                Return Nothing
            End Get
        End Property

#End Region

#Region "Update"
        Public Function IsUpdatePossible() As Boolean Implements IListPartView.IsUpdatePossible
            Try
                ' The update is allowed only while the control's content is still the root Grid
                ' named "ListPartControlGrid" from the XAML, meaning it has not been replaced. If
                ' an exception is logged, control falls off the end and the function returns its
                ' default, False.
                If Me.Content Is Nothing OrElse Not TypeOf Me.Content Is Grid Then
                    Return False
                End If
                If TypeOf Me.Content Is Grid Then
                    If CType(Me.Content, Grid).Name <> "ListPartControlGrid" Then
                        Return False
                    End If
                End If
                Return True
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Function


        ''' <summary>
        ''' Wird von der Controll Center View aufgerufen, wenn der Part inhaltlich
        ''' aktualisiert werden muss.
        ''' </summary>
        Public Sub UpdatePartialBefore() Implements IListPartView.UpdatePartialBefore

            ' The wait graphic appears before the bar is rearranged and the selection is cleared.
            ' UpdatePartialCompleted removes it after the data has loaded, so the two calls must
            ' come in pairs.
            ShowWaitGraphic()

            ' Die Button Bar entsprechend konfigurieren
            ArrangeButtonBar()

            'Lösche alle Selektionen
            ViewModel.RemoveSelection()

            UpdateButtonBar()

        End Sub

        ''' <summary>
        ''' Closes the cycle begun by UpdatePartialBefore: it removes the wait graphic and updates
        ''' the button bar again, now that data is present.
        ''' </summary>
        Public Sub UpdatePartialCompleted()
            'Daten geladen, wait graphic entfernen
            RemoveWaitGraphic()

            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Die Spalten anhand ihrer im ViewModel definierten Breiten justieren
        ''' </summary>
        ''' <remarks>
        ''' Wenn wir DevExpress einmal auf eine andere Version update werden, wird dies
        ''' vermutlich nicht mehr gehen, denn wir hatten letztmals Mühe, überhaupt eine Breite
        ''' anstatt '*' zu bekommen. Die einzige Lösung, die uns seinerzeit eingefallen war,
        ''' war jedenfalls einzig über Reflection möglich.
        ''' </remarks>
        Public Sub ApplyColumnsWidth() Implements IListPartView.ApplyColumnsWidth
            'Passiert vollumfänglich in der Xaml!
        End Sub

        Public Sub Refresh(ByVal refreshData As Boolean) Implements IListPartView.Refresh
            Try
                ' The bar is arranged before the optional data reload and updated after it, so the
                ' button states reflect the reloaded data. Any failure is logged, not rethrown.
                ArrangeButtonBar()
                If refreshData Then
                    Me.ViewModel.RefreshData()
                End If
                UpdateButtonBar()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "Context Menu"

        Public ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit Implements IListPartView.SelectionState
            Get
                ' Only SelectedItems is counted, whatever the multiselect mode: 0 entries or
                ' Nothing give None, 1 gives SingleSelection, and for example 3 give
                ' MultiSelection.
                Try
                    If Me.ViewModel Is Nothing Then
                        Return SelectionUnit.None
                    End If

                    If Me.ViewModel.SelectedItems Is Nothing Then
                        Return SelectionUnit.None
                    End If
                    If Me.ViewModel.SelectedItems.Count = 0 Then
                        Return SelectionUnit.None
                    End If
                    If Me.ViewModel.SelectedItems.Count = 1 Then
                        Return SelectionUnit.SingleSelection
                    End If

                    Return SelectionUnit.MultiSelection
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                    Return SelectionUnit.None
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Die selektierten Items zurücksetzen
        ''' </summary>
        ''' <remarks>Vermutlich aufgerufen, weil ein Kontextmenüeintrag ausgeführt wurde</remarks>
        Public Sub ResetSelection() Implements IListPartView.ResetSelection
            Try
                ' Clearing runs through the view model, which owns the selection. The grid follows
                ' through its binding.
                If ViewModel Is Nothing Then Exit Sub
                ViewModel.RemoveSelection()

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
#End Region

#Region "Methods for the consumer"

        ''' <summary>
        ''' Setzt das Fokus für Field mit dem Namen fieldName bei den vorgegebenen Spalten im Grid
        ''' </summary>
        Friend Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean)
            Try
                ' Focus moves only when the field exists both among the view model's columns and
                ' among the grid's columns, matched by Name. Otherwise handled stays as the caller
                ' passed it, so another handler may take the request.
                If String.IsNullOrEmpty(fieldName) Then Return
                If Me.ViewModel Is Nothing Then Exit Sub
                If Not Me.ViewModel.Columns.Any(Function(e) e.Name = fieldName) Then Exit Sub
                If Me.ListGridControl.Columns Is Nothing Then Exit Sub
                If Not Me.ListGridControl.Columns.Any(Function(e) e.Name = fieldName) Then Exit Sub

                Me.ListGridControl.Focus()
                ' The grid's column indexer is looked up by the same name that was just checked,
                ' so it can't miss here.
                Me.ListGridControl.CurrentColumn = Me.ListGridControl.Columns(fieldName)

                handled = True
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Inserts the given Row into the DBView.
        ''' This will automatically update the FilteredDataView and unselect all selected items
        ''' </summary>
        Public Sub InsertNewItemManual(ByVal data As DataQueryResult) Implements IListPartView.InsertNewItemManual
            Try
                ' Only the first row of the result is inserted. A result with three rows inserts
                ' one, and an empty or missing row list does nothing.
                If data Is Nothing Then Exit Sub
                If data.Rows Is Nothing Then Exit Sub
                If data.Rows.Count = 0 Then Exit Sub

                If ViewModel Is Nothing Then Exit Sub
                Me.ViewModel.OnEditDataInsert(data.Rows.First, True, True)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Remove the item with the given primary key and inserts the new item into the FilteredDataView.
        ''' This will automatically unselect all selected items
        ''' </summary>
        Public Sub UpdateSelectedItem(data As DataQueryResult, primKeySegments As NamedParameters) Implements IListPartView.UpdateSelectedItem
            Try
                If data Is Nothing Then Exit Sub
                If data.Rows Is Nothing Then Exit Sub
                If data.Rows.Count = 0 Then Exit Sub

                If ViewModel Is Nothing Then Exit Sub
                ' As with insertion, only the first row is used. It replaces the record that
                ' primKeySegments identifies.
                Me.ViewModel.OnEditDataUpdate(data.Rows.First, primKeySegments)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Delete the selected item
        ''' </summary>
        Public Sub DeleteItemManual() Implements IListPartView.DeleteItemManual
            Try
                If ViewModel Is Nothing Then Exit Sub
                ' Deletion works on the view model's current selection and takes no argument.
                ' Without a view model it does nothing.
                Me.ViewModel.OnEditDataDelete()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Selects the first Item in the list.
        ''' Ds Resultat des Useless-Filters wird nicht berücksichtigt
        ''' </summary>
        ''' <returns>true, wenn das Item selektiert werden konnte</returns>
        Public Function SelectItemManual(ByVal values As Dictionary(Of String, String)) As Boolean Implements IListPartView.SelectItemManual
            Try
                If ViewModel Is Nothing Then Return False
                ' Matching of the given field values happens in the view model. Its result is
                ' passed through, and an exception is logged and reported as False.
                Return ViewModel.SelectItem(values)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return False
        End Function

        Public Function SelectItemManual(ByVal data As DataContainer, silent As Boolean) As Boolean Implements IListPartView.SelectItemManual
            Try
                If ViewModel Is Nothing Then Return False
                If data Is Nothing Then
                    ' A Nothing container first clears the grid's selection inside
                    ' BeginSelection/EndSelection, so the change is applied as one batch. Nothing
                    ' is then still passed on to the view model.
                    Me.ListGridControl.BeginSelection()
                    Me.ListGridControl.UnselectAll()
                    Me.ListGridControl.EndSelection()
                End If

                Return ViewModel.SelectItem(data, silent)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Selects the first Item in the list.
        ''' </summary>
        ''' <returns>true, wenn es funktioniert hat, false, wenn Multi Select nicht aktiv ist</returns>
        Public Function SelectFirstItemManual() As Boolean
            Try
                ' Only multiselect mode selects here. In single-select mode the function ends
                ' without a Return and yields VB's default, False, as it does when an exception is
                ' logged.
                If Me.ViewModel.IsMultiselect Then
                    ListGridControl.SelectItem(0)
                    Return True
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Select all Items in the list
        ''' </summary>
        ''' <returns>true, wenn es funktioniert hat, false, wenn Multi Select nicht aktiv ist</returns>
        Public Function SelectAllItemsManual() As Boolean
            Try
                If Me.ViewModel.IsMultiselect Then
                    ' The same rule applies: all rows are selected only in multiselect mode, and
                    ' otherwise the default False is returned.
                    ListGridControl.SelectAll()
                    Return True
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Before the first layout pass the selection border's ActualHeight is 0, so the result is
        ''' 50. With a 30-pixel selection area it is 80.
        ''' </summary>
        Public Function GetHeaderHeight() As Double
            ' 50 is the min height, the resizing will be restricted to the border of this control
            Return 50 + Selection.ActualHeight
        End Function

#End Region


        Private Sub SetColumnNamesAndEvents(sender As Object, e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
            ' Other collection actions, such as Remove, leave names and handlers untouched.
            If e.Action = System.Collections.Specialized.NotifyCollectionChangedAction.Add OrElse e.Action = System.Collections.Specialized.NotifyCollectionChangedAction.Replace OrElse e.Action = System.Collections.Specialized.NotifyCollectionChangedAction.Reset Then
                Dim list As IList(Of GridColumn) = TryCast(sender, IList(Of GridColumn))
                If list.Count > 0 Then
                    For Each column As GridColumn In list
                        ' Only unnamed columns receive a generated name. Existing names are kept,
                        ' and NotifyGotoField relies on them to match fields.
                        If String.IsNullOrEmpty(column.Name) Then
                            column.Name = GetColumnName(column)
                        End If

                        ' A column that is already listed is skipped, so repeated Reset or Add
                        ' notifications never attach the handler twice.
                        If _columnsWithEvents.Contains(column) Then Continue For

                        column.AddHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf Column_OnAllowProperty))
                        _columnsWithEvents.Add(column)
                    Next
                End If
            End If
        End Sub

    End Class

End Namespace
