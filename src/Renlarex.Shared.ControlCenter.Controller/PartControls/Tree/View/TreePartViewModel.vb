Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

Namespace PartControls.Tree.View

    ''' <summary>
    ''' View model of a tree part: the rows of the data query (all levels in one flat collection,
    ''' linked by IdFieldName and ParentIdFieldName), an optional root node built from
    ''' RootLevelName/RootLevelValue, the selection (delayed notification of the presenter, as in
    ''' the list part), the edit-data link to a data edit parent, lazy loading of sub nodes and the
    ''' drag and drop checks that the server's TreeDragDrop operation answers.
    ''' </summary>
    Friend Class TreePartViewModel
        Inherits ViewModelBase

#Region "Events"

        ''' <summary>
        ''' These events reuse the list part's delegate types. EditDataLoading is raised by
        ''' StartNotificationTimer just before the presenter learns of a new selection under a data
        ''' edit parent.
        ''' </summary>
        Public Event EditDataLoading As ListPartViewModel.EditDataLoadingHandler
        ''' <summary>
        ''' Raised by the private setter of IsEditDataLoaded with the value just stored, even when
        ''' it did not change. This includes the True set after a failed notification or by
        ''' DiscardSelectedItem.
        ''' </summary>
        Public Event EditDataLoaded As ListPartViewModel.EditDataLoadedHandler
        ''' <summary>
        ''' Re-raised by OnEditItemValueChanged with the edit form's data field as sender, for every
        ''' column that InitColumns bound to such a field.
        ''' </summary>
        Public Event EditDataFieldValueChanged As ListPartViewModel.EditDataFieldValueChangedHandler
        Public Event SelectedItemChanged As ListPartViewModel.SelectedItemChangedHandler
        Public Event ExecuteFunctionRequested As ListPartViewModel.ExecuteFunctionRequestedHandler
        Public Event GetColumnInfos As ListPartViewModel.GetColumnInfosHandler
        ''' <summary>
        ''' Raised by RefreshData after the rows were replaced, so the view can recompute its total
        ''' line.
        ''' </summary>
        Public Event NeedsRefreshTotalLine As ListPartViewModel.NeedsRefreshTotalLineHandler
        ''' <summary>
        ''' Raised by RefreshData and OnEditDataUpdate once row values or the row set changed.
        ''' </summary>
        Public Event NeedsRefresh As ListPartViewModel.NeedsRefreshHandler
        ''' <summary>
        ''' Raised when _selectedItem was set without property notifications: after RefreshData and
        ''' when a non-suppressing ignore scope ends.
        ''' </summary>
        Public Event NeedsRefreshSelection As ListPartViewModel.NeedsRefreshSelectionHandler
        ''' <summary>
        ''' Raised by SelectItem with the found row so the view can scroll it into sight.
        ''' </summary>
        Public Event NeedsRefreshScrollPosition As ListPartViewModel.NeedsRefreshScrollPositionHandler
        ''' <summary>
        ''' Asks the view for the level of a row in the tree (1 = top level); a Nothing row means
        ''' the selected one.
        ''' </summary>
        Public Event GetCurrentLevel As EventHandler(Of EventArgs(Of Tuple(Of Row, Integer)))

#End Region

#Region "Fields"

        ''' <summary>
        ''' The tree part control: it loads the data, decides on selection vetoes and receives the
        ''' selected-row notification.
        ''' </summary>
        Private ReadOnly _presenter As TreePartControl
        Private ReadOnly _metadata As TreePart
        Private ReadOnly _serviceGuid As Guid
        Private ReadOnly _appContext As ApplicationContext
        Private ReadOnly _dataEditPart As DataEditPart
        Private ReadOnly _dataEditPartViewModel As DataEditPartViewModel
        ''' <summary>
        ''' Read once from the control at construction. It turns multiselect off, makes
        ''' IsEditDataLoaded meaningful and gates the insert, update and delete handlers.
        ''' </summary>
        Private ReadOnly _hasDataEditParent As Boolean
        ''' <summary>
        ''' One flat collection for every level: the root node first when there is one, then the
        ''' query rows. Children fetched on expand are appended at the end; the view builds the
        ''' hierarchy from the id fields.
        ''' </summary>
        Private ReadOnly _itemsSource As New ObservableCollection(Of Row)
        Private ReadOnly _columns As New ObservableCollection(Of ListColumnViewModel)
        ''' <summary>
        ''' Field names used to build key dictionaries. These are the edit part's primary keys that
        ''' exist among the tree fields, or else the non-empty data source key fields.
        ''' GetDataRow(NamedParameters) pairs key segments with this list by position, so its order
        ''' matters.
        ''' </summary>
        Private ReadOnly _mappedDataSourceKeyFields As New List(Of String)
        ''' <summary>
        ''' Ids of nodes whose children were already fetched, stored as invariant-culture text.
        ''' RefreshData clears it so the reloaded tree fetches children again.
        ''' </summary>
        Private ReadOnly _loadedParents As New HashSet(Of String)
        ''' <summary>
        ''' While this counter is set, writes from the view to SelectedItemInternal are ignored.
        ''' </summary>
        Private ReadOnly _ignoreImplicietSelectionChanges As New SimpleCountMonitor()
        Private ReadOnly _notificationTimerLock As New Object()
        ''' <summary>
        ''' Generation number of StartNotificationTimer. Only the call that still holds the latest
        ''' number after the delay notifies.
        ''' </summary>
        Private _notificationTimerCount As Integer
        Private _itemsSourceView As System.Windows.Data.CollectionView
        Private _selectedItems As ObservableCollection(Of Row)
        Private _selectedItem As Row
        ''' <summary>
        ''' Key values of the selected row. RefreshData and RestoreSelection use them to find the
        ''' same record among new row objects.
        ''' </summary>
        Private _selectedKey As Dictionary(Of String, Object)
        ''' <summary>
        ''' Nothing unless both RootLevelName and IdFieldName are set.
        ''' </summary>
        Private _rootNode As Row
        Private _isMultiselect As Boolean
        Private _isSelectionChanging As Boolean
        Private _viewIsLoaded As Boolean
        Private _isEditDataLoaded As Boolean
        Private _isColumnChooserVisible As Boolean
        Private _isAutoFilterRowVisible As Boolean
        Private _isTotalSummaryVisible As Boolean
        Private _dragDropErrorMessage As String

#End Region

#Region "Constructor"

        ''' <summary>
        ''' The order matters. The flags and key fields come first, because InitColumns reads
        ''' IsEditingAllowed and the edit part. The root node is added before AddRows so it sits at
        ''' index 0 ahead of the query rows.
        ''' </summary>
        Friend Sub New(partControl As TreePartControl, metadata As TreePart, data As DataQueryResult, serviceGuid As Guid, appContext As ApplicationContext,
                       dataEditPart As DataEditPart, dataEditPartViewModel As DataEditPartViewModel, synchronizationContext As SynchronizationContext)
            _presenter = partControl
            _metadata = metadata
            _serviceGuid = serviceGuid
            _appContext = appContext
            _dataEditPart = dataEditPart
            _dataEditPartViewModel = dataEditPartViewModel
            _hasDataEditParent = partControl.HasDataEditParent

            ' As in the list part: multiselect when a function supports it, never under a data
            ' edit parent.
            If metadata.FunctionSet IsNot Nothing AndAlso metadata.FunctionSet.Functions IsNot Nothing Then
                ' A single function that supports multiselect is enough to switch it on.
                _isMultiselect = metadata.FunctionSet.Functions.Any(Function(f) f.IsMultiselectSupported)
            End If
            ' Under a data edit parent the tree always selects one row, whatever the functions
            ' allow.
            If _hasDataEditParent Then _isMultiselect = False

            If _dataEditPart IsNot Nothing Then
                ' Each of the three primary keys is kept only when it is non-empty and names a
                ' tree field. A key the tree lacks is skipped, and the remaining keys keep their
                ' relative order.
                MapDataSourceKeyFields(_dataEditPart.PrimaryKey1)
                MapDataSourceKeyFields(_dataEditPart.PrimaryKey2)
                MapDataSourceKeyFields(_dataEditPart.PrimaryKey3)
            End If
            ' This fallback applies without an edit part or when none of its keys is a tree field.
            ' GetKeyFields pads missing key fields with empty text, so these are filtered out
            ' here.
            If _mappedDataSourceKeyFields.Count = 0 Then
                _mappedDataSourceKeyFields.AddRange(GetKeyFields().Where(Function(k) Not String.IsNullOrEmpty(k)))
            End If

            InitColumns()

            ' The root node carries RootLevelValue as its id, so the top level rows, whose parent
            ' id is that value, hang below it.
            If Not String.IsNullOrEmpty(metadata.RootLevelName) AndAlso Not String.IsNullOrEmpty(metadata.IdFieldName) Then
                ' The root row has no other values. The caption field found next gets the level
                ' name, and every other field stays unset.
                _rootNode = New Row()
                _rootNode(metadata.IdFieldName) = metadata.RootLevelValue
                ' The caption is the first field by Position that is neither the id nor the parent
                ' id. For example, with fields at positions Id 1, ParentId 2 and Name 3, Name
                ' receives RootLevelName. When there is no such field, the root node carries only
                ' its id.
                Dim captionField = metadata.Fields.OrderBy(Function(f) f.Position).FirstOrDefault(Function(f) f.Name <> metadata.IdFieldName AndAlso f.Name <> metadata.ParentIdFieldName)
                If captionField IsNot Nothing Then _rootNode(captionField.Name) = metadata.RootLevelName
                _itemsSource.Add(_rootNode)
            End If

            ' The rows of the initial query follow the root node.
            AddRows(data)
        End Sub

        ''' <summary>
        ''' Only keys that are set and exist as tree fields are mapped, so every mapped name can be
        ''' read from a tree row.
        ''' </summary>
        Private Sub MapDataSourceKeyFields(primaryKey As String)
            If String.IsNullOrEmpty(primaryKey) Then Return
            If _metadata.Fields.TryGetItem(primaryKey) Is Nothing Then Return
            _mappedDataSourceKeyFields.Add(primaryKey)
        End Sub

        Private Sub InitColumns()
            ' Columns are created in the order of the fields' Position, which is the order the
            ' view shows them in at first.
            For Each field In _metadata.Fields.OrderBy(Function(f) f.Position)
                Dim editField As DataPartField = Nothing
                ' The matching edit field is looked up by the tree field's name. Without a data
                ' edit part the column gets no edit field.
                If _dataEditPart IsNot Nothing Then editField = CType(_dataEditPart.Fields, DataEditPartFields).TryGetItem(field.Name)
                Dim column As New ListColumnViewModel(_presenter, field, _metadata, IsEditingAllowed, editField, _dataEditPart, _dataEditPartViewModel)
                ' A column is bound to the edit form's data field only when the edit view model
                ' already holds a field of that name. Changes of that field are then forwarded
                ' through OnEditItemValueChanged.
                If _dataEditPartViewModel IsNot Nothing AndAlso _dataEditPartViewModel.DataFields IsNot Nothing AndAlso editField IsNot Nothing _
                   AndAlso _dataEditPartViewModel.DataFields.ContainsKey(editField.Name) Then
                    column.DataField = _dataEditPartViewModel.DataFields(editField.Name)
                    AddHandler column.DataField.DataFieldValueChanged, AddressOf OnEditItemValueChanged
                End If
                _columns.Add(column)
            Next
        End Sub

        Private Sub AddRows(data As DataQueryResult)
            ' When the data or its rows are Nothing, the collection stays as it is.
            If data Is Nothing OrElse data.Rows Is Nothing Then Return
            For Each row As Row In data.Rows
                _itemsSource.Add(row)
            Next
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Presenter As IPartControl
            Get
                Return _presenter
            End Get
        End Property

        Public ReadOnly Property Metadata As TreePart
            Get
                Return _metadata
            End Get
        End Property

        Public ReadOnly Property ItemsSource As ObservableCollection(Of Row)
            Get
                Return _itemsSource
            End Get
        End Property

        ''' <summary>
        ''' The view is created once over _itemsSource. The same instance is handed to
        ''' BasePartService.SetSource on each selection notification.
        ''' </summary>
        Public ReadOnly Property ItemsSourceView As System.Windows.Data.CollectionView
            Get
                If _itemsSourceView Is Nothing Then _itemsSourceView = New System.Windows.Data.CollectionView(_itemsSource)
                Return _itemsSourceView
            End Get
        End Property

        Public ReadOnly Property Columns As ObservableCollection(Of ListColumnViewModel)
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property RootNode As Row
            Get
                Return _rootNode
            End Get
        End Property

        Public ReadOnly Property HasRootNode As Boolean
            Get
                Return _rootNode IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property HasDataEditParent As Boolean
            Get
                Return _hasDataEditParent
            End Get
        End Property

        ''' <summary>
        ''' Editing in the tree needs a data edit parent with both its part and its view model, and
        ''' an edit mode other than None. Otherwise columns are read only and IsColumnChooserVisible
        ''' may save column infos.
        ''' </summary>
        Public ReadOnly Property IsEditingAllowed As Boolean
            Get
                If HasDataEditParent AndAlso _dataEditPartViewModel IsNot Nothing AndAlso _dataEditPart IsNot Nothing Then
                    Return _dataEditPart.NavigationPartEditMode <> ListPartEditMode.None
                End If
                Return False
            End Get
        End Property

        Public Property IsMultiselect As Boolean
            Get
                Return _isMultiselect
            End Get
            Set(value As Boolean)
                SetValue(_isMultiselect, value, "IsMultiselect")
            End Set
        End Property

        Public Property ViewIsLoaded As Boolean
            Get
                Return _viewIsLoaded
            End Get
            Set(value As Boolean)
                ' Only a change of the value does any work or raises ViewIsLoaded.
                If value = _viewIsLoaded Then Return
                _viewIsLoaded = value
                ' The selection only happens when the view becomes loaded and the edit form is in
                ' Edit state. It goes through SetSelectedItemAsync, so the veto and the delayed
                ' notification apply as for a user click.
                If value AndAlso HasDataEditParent AndAlso _dataEditPartViewModel IsNot Nothing AndAlso _dataEditPartViewModel.State = DialogState.Edit Then
                    ' The row of the record the edit form shows is selected once the view is there.
                    Dim row = GetDataRow(GetRowKeyValuesFromDataRecord(_dataEditPartViewModel.Model))
                    ' The row is found by the key values of the edit form's model. When no tree
                    ' row matches, nothing is selected.
                    If row IsNot Nothing Then SetSelectedItemAsync(row).VoidAwait()
                End If
                OnPropertyChanged("ViewIsLoaded")
            End Set
        End Property

        ''' <summary>
        ''' The row of a record inserted in the edit form but not yet saved. SetSelectedItemAsync
        ''' drops it when the selection moves away, and OnEditDataInsert reuses it.
        ''' </summary>
        Public Property NewRow As Row

        Public ReadOnly Property IsSelectionChanging As Boolean
            Get
                Return _isSelectionChanging
            End Get
        End Property

        Public Property IsEditDataLoaded As Boolean
            Get
                ' Without a data edit parent nothing is ever pending, so CanChangeSelection then
                ' depends only on _isSelectionChanging.
                If Not HasDataEditParent Then Return True
                Return _isEditDataLoaded
            End Get
            Private Set(value As Boolean)
                _isEditDataLoaded = value
                RaiseEvent EditDataLoaded(Me, New EventArgs(Of Boolean)(value))
            End Set
        End Property

        Public Property IsColumnChooserVisible As Boolean
            Get
                Return _isColumnChooserVisible
            End Get
            Set(value As Boolean)
                Dim reload = False
                ' Column infos are saved only when the chooser goes from visible to hidden and
                ' editing is not allowed. The reload follows after the flag change has been
                ' published.
                If _isColumnChooserVisible AndAlso Not value AndAlso Not IsEditingAllowed Then reload = SaveColumnInfos()
                SetValue(_isColumnChooserVisible, value, "IsColumnChooserVisible")
                If reload Then RefreshData()
            End Set
        End Property

        Public Property IsAutoFilterRowVisible As Boolean
            Get
                Return _isAutoFilterRowVisible
            End Get
            Set(value As Boolean)
                SetValue(_isAutoFilterRowVisible, value, "IsAutoFilterRowVisible")
            End Set
        End Property

        Public Property IsTotalSummaryVisible As Boolean
            Get
                Return _isTotalSummaryVisible
            End Get
            Set(value As Boolean)
                SetValue(_isTotalSummaryVisible, value, "IsTotalSummaryVisible")
            End Set
        End Property

        ''' <summary>
        ''' Kept in the metadata, like the list part's flag, so it is saved with the part.
        ''' </summary>
        Public Property ShowSearchControl As Boolean
            Get
                ' A value not set in the metadata means the search control is shown.
                If _metadata.ShowSearchControl IsNot Nothing Then Return _metadata.ShowSearchControl.Value
                Return True
            End Get
            Set(value As Boolean)
                _metadata.ShowSearchControl = value
                ' Metadata changes are flagged here, so the next SaveConfiguration writes the new
                ' value.
                _metadata.HasChanges = True
            End Set
        End Property

        Public ReadOnly Property DragDropErrorMessage As String
            Get
                Return _dragDropErrorMessage
            End Get
        End Property

#End Region

#Region "Selection"

        Public ReadOnly Property SelectedItem As Row
            Get
                Return _selectedItem
            End Get
        End Property

        Public ReadOnly Property SelectedItems As List(Of Row)
            Get
                ' In multiselect mode this is a copy of the view's selection collection, which is
                ' kept apart from SelectedItem. Otherwise the list has zero or one row.
                If IsMultiselect Then Return SelectedItemsInternal.ToList()
                If SelectedItem Is Nothing Then Return New List(Of Row)
                Return New List(Of Row) From {SelectedItem}
            End Get
        End Property

        Public ReadOnly Property SelectedItemsInternal As ObservableCollection(Of Row)
            Get
                ' Created on first use, so readers always get the same collection instance.
                If _selectedItems Is Nothing Then _selectedItems = New ObservableCollection(Of Row)
                Return _selectedItems
            End Get
        End Property

        Public Property SelectedItemInternal As Row
            Get
                Return _selectedItem
            End Get
            Set(value As Row)
                ' Writes from the view while the view is not loaded or inside an ignore scope are
                ' dropped; Nothing never clears the selection (RemoveSelection does).
                If Not ViewIsLoaded OrElse _ignoreImplicietSelectionChanges.IsSet Then Return
                ' Nothing is ignored here. Only RemoveSelection, or a key lookup that finds no
                ' row, clears the selection.
                If value Is Nothing Then Return
                SetSelectedItemAsync(value).VoidAwait()
            End Set
        End Property

        ''' <summary>
        ''' A row is valid for functions when the tree says it is selectable (the field named by
        ''' IsSelectableDefinedByField, when there is one) and it is not the synthetic root node.
        ''' </summary>
        Public ReadOnly Property IsSelectionValid As Boolean
            Get
                Dim row = SelectedItem
                ' No selection counts as valid. The root node never does.
                If row Is Nothing Then Return True
                If ReferenceEquals(row, _rootNode) Then Return False
                If String.IsNullOrEmpty(_metadata.IsSelectableDefinedByField) Then Return True
                Dim value = row(_metadata.IsSelectableDefinedByField)
                ' An empty or DBNull value of the field counts as selectable. Otherwise the value
                ' is converted to Boolean: False or 0 makes the row invalid, and 1 makes it valid.
                Return value Is Nothing OrElse value Is DBNull.Value OrElse Convert.ToBoolean(value)
            End Get
        End Property

        ''' <summary>
        ''' The selection may move unless a change is under way or the data edit parent is still
        ''' loading the record of the last one.
        ''' </summary>
        Public ReadOnly Property CanChangeSelection As Boolean
            Get
                ' False while SetSelectedItemAsync awaits a veto, and under a data edit parent
                ' while the edit form has not reported the record as loaded.
                Return Not _isSelectionChanging AndAlso IsEditDataLoaded
            End Get
        End Property

        Public Function BeginIgnoreImplicietSelectionChanges(Optional suppressRefreshSelection As Boolean = False) As IDisposable
            ' With suppressRefreshSelection the scope only counts. When it ends, the selection is
            ' neither restored nor refreshed in the view.
            If suppressRefreshSelection Then Return _ignoreImplicietSelectionChanges.EnterWithSafeDisposable()
            ' The default scope enters the monitor now. On dispose it calls Dispose on the
            ' monitor, puts _selectedItem back to the row matching _selectedKey and asks the view
            ' to show that selection again.
            Return New SimpleLambdaCountMonitor(Sub() _ignoreImplicietSelectionChanges.EnterUnsafe(),
                                                Sub()
                                                    _ignoreImplicietSelectionChanges.Dispose()
                                                    RestoreSelection()
                                                    RaiseEvent NeedsRefreshSelection(Me, EventArgs.Empty)
                                                End Sub).EnterWithSafeDisposable()
        End Function

        Public Async Function SetSelectedItemAsync(row As Row) As Task
            ' Reselecting the same row object returns at once: no veto, no events and no
            ' notification.
            If ReferenceEquals(_selectedItem, row) Then Return
            Dim oldRow = _selectedItem
            ' The flag stays set across the awaited veto, so CanChangeSelection is False for the
            ' whole move and is cleared in Finally on every path.
            _isSelectionChanging = True
            Try
                ' The presenter may veto the move (e.g. unsaved changes in the edit parent).
                If row IsNot Nothing AndAlso Await NotifyItemSelectionChangingAsync(oldRow, row) Then Return
                ' When the selection leaves an unsaved inserted row for another row, that row is
                ' removed from the tree and NewRow is forgotten.
                If HasDataEditParent AndAlso NewRow IsNot Nothing AndAlso ReferenceEquals(oldRow, NewRow) AndAlso row IsNot Nothing Then
                    _itemsSource.Remove(NewRow)
                    NewRow = Nothing
                End If
                _selectedItem = row
                ' The key values are recorded so later reloads can find the record again by key
                ' rather than by object reference.
                _selectedKey = If(row Is Nothing, Nothing, GetRowKeyValuesFromDataRecord(row))
                OnPropertyChanged("SelectedItem")
                OnPropertyChanged("SelectedItemInternal")
                RaiseEvent SelectedItemChanged(Me, New EventArgs(Of Row)(row))
                ' The presenter is not told here. The notification timer does that after the
                ' delay, only for the latest selection.
                StartNotificationTimer()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                _isSelectionChanging = False
            End Try
        End Function

        Private Async Function NotifyItemSelectionChangingAsync(oldRow As Row, newRow As Row) As Task(Of Boolean)
            Try
                ' A Nothing row gives Nothing drill-down parameters, because GetKeyFieldValue
                ' returns Nothing for it.
                Return Await _presenter.NotifyItemSelectionChangingAsync(GetDrillDownParams(oldRow), GetDrillDownParams(newRow))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' An error counts as a veto, so the old row stays selected.
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Tells the presenter about the selected row after a short delay; a newer start within
        ''' the delay replaces the older one, so fast keyboard moves notify only once.
        ''' </summary>
        Public Async Sub StartNotificationTimer()
            Dim currentCount As Integer
            SyncLock _notificationTimerLock
                ' Each call takes a new number under the lock. For example, calls at 0, 20 and 40
                ' ms take 1, 2 and 3.
                _notificationTimerCount += 1
                currentCount = _notificationTimerCount
            End SyncLock
            Await Task.Delay(TimeSpan.FromMilliseconds(50))
            SyncLock _notificationTimerLock
                ' After the 50 ms wait, calls 1 and 2 see that the current number is 3 and return,
                ' so only call 3 goes on. A Return inside SyncLock still releases the lock.
                If currentCount <> _notificationTimerCount Then Return
            End SyncLock
            Try
                Dim item = SelectedItem
                ' The root node and an empty selection are never sent to the presenter.
                If item Is Nothing OrElse ReferenceEquals(item, _rootNode) Then Return
                If HasDataEditParent Then
                    ' The field is set directly, so no EditDataLoaded is raised. It stays False
                    ' until EditDataLoadedWithoutChanges, DiscardSelectedItem or the error path
                    ' below sets it back.
                    _isEditDataLoaded = False
                    RaiseEvent EditDataLoading(Me, EventArgs.Empty)
                End If
                ' The base service is looked up by this part's service key and may be absent. When
                ' present it gets the view and the current row.
                Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(_serviceGuid)
                If baseService IsNot Nothing Then
                    baseService.SetSource(ItemsSourceView)
                    baseService.SetCurrentKey(item)
                End If
                ' The presenter passes the row's drill-down keys on to its linked detail and edit
                ' parts.
                _presenter.NotifyItemSelected(GetDrillDownParams(item))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' After a failure the pending edit load is released, otherwise CanChangeSelection
                ' would stay False.
                IsEditDataLoaded = True
            End Try
        End Sub

        Public Sub RemoveSelection()
            ' Both the multiselect collection and the single selection are cleared. Passing
            ' Nothing skips the veto.
            SelectedItemsInternal.Clear()
            SetSelectedItemAsync(Nothing).VoidAwait()
        End Sub

        Private Sub RestoreSelection()
            ' Without recorded keys there is nothing to look up and _selectedItem stays as it is.
            If _selectedKey Is Nothing OrElse _selectedKey.Count = 0 Then Return
            Dim row = GetDataRow(_selectedKey)
            ' Only the field is set: no property change and no presenter notification. Callers
            ' raise NeedsRefreshSelection for the view.
            If row IsNot Nothing Then _selectedItem = row
        End Sub

        Public Function SelectItem(data As DataContainer, silent As Boolean) As Boolean
            ' A Nothing record clears the selection and reports that no row was selected.
            If data Is Nothing Then
                RemoveSelection()
                Return False
            End If
            ' The record's values for the mapped key fields are taken as the search keys.
            Return SelectItem(GetRowKeyValuesFromDataRecord(data))
        End Function

        Public Function SelectItem(values As Dictionary(Of String, String)) As Boolean
            ' The text values are converted to each field's DataType so they compare with the row
            ' values. Entries that name no tree field are left out of the search.
            If values Is Nothing Then Return False
            Dim keys As New Dictionary(Of String, Object)
            For Each value In values
                Dim field As FieldElement = _metadata.Fields.TryGetItem(value.Key)
                If field Is Nothing Then Continue For
                keys.Add(field.Name, Utilities.Conversion.Convert(value.Value, field.DataType, False))
            Next
            Return SelectItem(keys)
        End Function

        Private Function SelectItem(keys As Dictionary(Of String, Object)) As Boolean
            Dim row = GetDataRow(keys)
            ' An unknown key clears the selection. True only means a row was found, since
            ' SetSelectedItemAsync may still be vetoed after this returns.
            If row Is Nothing Then
                RemoveSelection()
                Return False
            End If
            SetSelectedItemAsync(row).VoidAwait()
            RaiseEvent NeedsRefreshScrollPosition(Me, New EventArgs(Of Row)(row))
            Return True
        End Function

#End Region

#Region "Keys"

        ''' <summary>
        ''' The nine key fields of the data source that the tree shows, with empty text where one
        ''' is missing, so entry n-1 stays key field n.
        ''' </summary>
        Friend Function GetKeyFields() As List(Of String)
            ' Always nine entries, one per data source key index. For example, when key 1 is field
            ' A, key 2 is unset and key 3 is field C, the list begins "A", "", "C".
            Dim result As New List(Of String)
            For index As Integer = 1 To 9
                Dim keyField = If(_metadata.DataSource Is Nothing, Nothing, _metadata.Fields.TryGetItem(_metadata.DataSource.GetKeyFieldValue(index)))
                result.Add(If(keyField Is Nothing, String.Empty, keyField.Name))
            Next
            Return result
        End Function

        Friend Function GetKeyFieldValues() As List(Of KeyFieldValues)
            ' One entry per selected row; rows yielding Nothing (no data source) are dropped.
            Return SelectedItems.Select(Function(row) GetKeyFieldValue(row)).Where(Function(k) k IsNot Nothing).ToList()
        End Function

        Private Function GetKeyFieldValue(row As DataContainer) As KeyFieldValues
            If row Is Nothing OrElse _metadata.DataSource Is Nothing Then Return Nothing
            Dim keys As New KeyFieldValues()
            ' Slot i holds key field i+1. Each value is converted to the field's type and then
            ' formatted as text. Key indexes with no matching tree field leave their slot empty.
            For i As Integer = 0 To 8
                Dim f As FieldElement = _metadata.Fields.TryGetItem(_metadata.DataSource.GetKeyFieldValue(i + 1))
                If f Is Nothing Then Continue For
                keys(i) = New KeyFieldValue(f.DataType, Utilities.Formatting.Format(Utilities.Conversion.Convert(row(f.Name), f.DataType, True), f.DataType, False))
            Next
            Return keys
        End Function

        Private Function GetDrillDownParams(row As DataContainer) As DrilldownParameter
            Dim keys = GetKeyFieldValue(row)
            If keys Is Nothing Then Return Nothing
            ' CallerId tells the receivers which configuration the selection came from. Keys keep
            ' their 1-to-9 positions, each with value and data type.
            Dim result As New DrilldownParameter() With {.CallerId = _metadata.ConfigurationId}
            For keyIndex As Integer = 1 To 9
                Dim key = keys(keyIndex - 1)
                If key IsNot Nothing Then result.Keys.Set(keyIndex, key.Value, key.DataType)
            Next
            Return result
        End Function

        Private Function GetRowKeyValuesFromDataRecord(data As DataContainer) As Dictionary(Of String, Object)
            Dim result As New Dictionary(Of String, Object)
            ' A Nothing record gives an empty dictionary, which GetDataRow treats as no match.
            If data Is Nothing Then Return result
            For Each keyField In _mappedDataSourceKeyFields
                result(keyField) = data(keyField)
            Next
            Return result
        End Function

        Private Function GetDataRow(keys As Dictionary(Of String, Object)) As Row
            If keys Is Nothing OrElse keys.Count = 0 Then Return Nothing
            ' The selected row is checked first, which avoids a scan when it still matches.
            ' Otherwise the first matching row in collection order wins, and the root node is
            ' never returned.
            If SelectedItem IsNot Nothing AndAlso ListPartHelper.VerifyRowByKeyValues(keys, SelectedItem) Then Return SelectedItem
            Return _itemsSource.FirstOrDefault(Function(r) Not ReferenceEquals(r, _rootNode) AndAlso ListPartHelper.VerifyRowByKeyValues(keys, r))
        End Function

        Private Function GetDataRow(primKeySegments As NamedParameters) As Row
            If primKeySegments Is Nothing OrElse primKeySegments.Count = 0 Then Return Nothing
            Dim keys As New Dictionary(Of String, Object)
            ' Segments are paired with the mapped key fields by position, up to the shorter list.
            ' For example, three segments and two mapped fields use only the first two segments.
            For i As Integer = 0 To Math.Min(primKeySegments.Count, _mappedDataSourceKeyFields.Count) - 1
                keys.Add(_mappedDataSourceKeyFields(i), primKeySegments(i).Value)
            Next
            Return GetDataRow(keys)
        End Function

        ''' <summary>
        ''' The display text of a row (drag popup): the values of the visible fields other than
        ''' the id fields, joined by the tree's level separator.
        ''' </summary>
        Public Function RowToString(row As Row) As String
            If row Is Nothing Then Return String.Empty
            ' An empty SeparatorTreeLevels falls back to a single space.
            Dim separator = If(String.IsNullOrEmpty(_metadata.SeparatorTreeLevels), " ", _metadata.SeparatorTreeLevels)
            ' Fields are taken in Position order. Id and parent id are skipped, as are empty and
            ' DBNull values. For a row with only Name and Size set, the result is their formatted
            ' values joined by the separator.
            Dim texts = From f In _metadata.Fields.OrderBy(Function(x) x.Position)
                        Where f.Name <> _metadata.IdFieldName AndAlso f.Name <> _metadata.ParentIdFieldName
                        Let value = row(f.Name)
                        Where value IsNot Nothing AndAlso value IsNot DBNull.Value
                        Select Utilities.Formatting.Format(value, f.DataType, True)
            Return String.Join(separator, texts)
        End Function

#End Region

#Region "Data"

        Public Sub RefreshData()
            ' A selected row that is missing after the reload keeps its old object and key.
            RefreshData(False)
        End Sub

        ''' <summary>
        ''' Loads the tree again through the presenter and finds the selected row by its key in the
        ''' new rows; when it is gone the selection stays or, if asked, is removed.
        ''' </summary>
        Public Sub RefreshData(removeSelIfSelItemNotFound As Boolean)
            Try
                ' The last argument is the parent id used by OnNodeExpanding. Nothing here asks
                ' for the whole tree. A result that is not a DataQueryResult leaves only the root
                ' node after the old rows are removed.
                Dim data = TryCast(_presenter.LoadData(CancellationToken.None, True, Nothing, Nothing), DataQueryResult)
                ' Expanded nodes must fetch their children again from the fresh data.
                _loadedParents.Clear()
                ' The rows are copied with ToList before removing them from the same collection.
                ' The root node stays at index 0.
                For Each row In _itemsSource.Where(Function(r) Not ReferenceEquals(r, _rootNode)).ToList()
                    _itemsSource.Remove(row)
                Next
                AddRows(data)
                ' With no recorded key GetDataRow returns Nothing, so the selection is kept unless
                ' removal was asked for.
                Dim selected = GetDataRow(_selectedKey)
                If selected IsNot Nothing Then
                    ' Only the field is replaced, so the presenter is not notified again.
                    ' NeedsRefreshSelection makes the view show the new object.
                    _selectedItem = selected
                ElseIf removeSelIfSelItemNotFound Then
                    _selectedItem = Nothing
                    _selectedKey = Nothing
                End If
                RaiseEvent NeedsRefresh(Me, EventArgs.Empty)
                RaiseEvent NeedsRefreshSelection(Me, EventArgs.Empty)
                RaiseEvent NeedsRefreshTotalLine(Me, EventArgs.Empty)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' With LoadSubNodesOnExpand the children of a node are fetched the first time it opens.
        ''' </summary>
        Public Sub OnNodeExpanding(nodeRow As Row)
            ' Nothing happens unless lazy loading is on, the tree has an id field and the node has
            ' an id.
            If nodeRow Is Nothing OrElse Not _metadata.LoadSubNodesOnExpand OrElse String.IsNullOrEmpty(_metadata.IdFieldName) Then Return
            Dim parentId = nodeRow(_metadata.IdFieldName)
            If parentId Is Nothing Then Return
            ' The id is compared as invariant text, so numeric 5 and text "5" count as the same
            ' node. It is recorded before loading, so a failed load is not retried until
            ' RefreshData clears the set.
            If Not _loadedParents.Add(Convert.ToString(parentId, Globalization.CultureInfo.InvariantCulture)) Then Return
            Try
                ' The children come back as new rows appended to the flat collection. The view
                ' places them below the node by their parent id.
                AddRows(TryCast(_presenter.LoadData(CancellationToken.None, True, Nothing, parentId), DataQueryResult))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Public Function SaveColumnInfos() As Boolean
            Dim reload = False
            Dim columnInfos As New Dictionary(Of String, Tuple(Of Integer, Double))
            ' A handler of GetColumnInfos fills the dictionary with field name to (visible index,
            ' width). Only the index is used below.
            RaiseEvent GetColumnInfos(Me, New EventArgs(Of Dictionary(Of String, Tuple(Of Integer, Double)))(columnInfos))
            For Each info In columnInfos
                Dim f As FieldElement = _metadata.Fields.TryGetItem(info.Key)
                If f Is Nothing Then Continue For
                ' An index outside 0 to 255 marks a hidden column. A visible field is then hidden,
                ' which flags changes but needs no reload.
                If info.Value.Item1 < 0 OrElse info.Value.Item1 > 255 Then
                    If f.Visibility = Enumerations.Visibility.Visible Then
                        f.Visibility = Enumerations.Visibility.Hidden
                        _metadata.HasChanges = True
                    End If
                ElseIf f.Visibility = Enumerations.Visibility.Hidden OrElse f.Position <> info.Value.Item1 + 1 Then
                    f.Visibility = Enumerations.Visibility.Visible
                    f.Position = info.Value.Item1 + 1
                    _metadata.HasChanges = True
                    reload = True
                End If
            Next
            Return reload
        End Function

        Public Sub ExecuteFunction(func As [Function])
            RaiseEvent ExecuteFunctionRequested(Me, New EventArgs(Of [Function])(func))
        End Sub

        ''' <summary>
        ''' The show/hide titles of the configuration buttons, with the button names and texts the
        ''' list part uses; a tree has no group panel.
        ''' </summary>
        Public Sub UpdateListConfigButtons(modelButton As [Shared].Controls.ButtonBar2.Button, searchCtlVisible As Boolean)
            ' Each known button gets its title from the current flag. The group panel button is
            ' hidden, and buttons with other names are left untouched.
            If modelButton Is Nothing Then Return
            Select Case modelButton.Name
                Case "ListColumnConfigration"
                    modelButton.ButtonTitle = If(IsColumnChooserVisible, My.Resources.Resources.HideChooseColumns, My.Resources.Resources.ShowChooseColumns)
                Case "ShowFilterRow"
                    modelButton.ButtonTitle = If(IsAutoFilterRowVisible, My.Resources.Resources.HideFilterRow, My.Resources.Resources.ShowFilterRow)
                Case "ShowGroupPanel"
                    modelButton.IsHidden = True
                    Return
                Case "ShowTotalSummaries"
                    modelButton.ButtonTitle = If(IsTotalSummaryVisible, My.Resources.Resources.HideTotalSummaries, My.Resources.Resources.ShowTotalSummaries)
                Case "ShowSearchControl"
                    modelButton.ButtonTitle = If(searchCtlVisible, My.Resources.Resources.HideSearchControl, My.Resources.Resources.ShowSearchControl)
                Case Else
                    Return
            End Select
            ' Only buttons handled above get here. They are shown with the new title.
            modelButton.Title = modelButton.ButtonTitle
            modelButton.IsHidden = False
        End Sub

        Public Sub NavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer)
            If args Is Nothing Then Return
            ' Metadata changes by the macro are tried first. When the handler reports them
            ' handled, the row and column handling is skipped.
            If NavigationPartMacroCallbackHandler.HandleMetadata(args, _metadata, _metadata.Fields) Then Return
            ' GetSetProperty is passed along for the tree's own properties, together with the
            ' columns, rows and both selection forms.
            NavigationPartMacroCallbackHandler.Handle(AddressOf GetSetProperty, _columns, _itemsSource, IsMultiselect, SelectedItemsInternal, SelectedItem, args, index)
        End Sub

        Public Sub NavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            ' Macro callbacks for the selection fields go to the presenter's selection view model
            ' when there is one.
            If _presenter.SelectionViewModel IsNot Nothing Then _presenter.SelectionViewModel.DataFields.RaiseMacroCallback(args, macroFieldname)
        End Sub

        ''' <summary>
        ''' The macro properties of the tree: "currentlevel" reads the level of the selected row
        ''' from the view (-1 without a selection).
        ''' </summary>
        Private Function GetSetProperty(isSet As Boolean, propertyName As String, value As Object) As Object
            ' Only reads are answered. Sets and unknown names return Nothing, and the name is
            ' compared in lower case.
            If isSet OrElse String.IsNullOrEmpty(propertyName) Then Return Nothing
            If propertyName.ToLower() = "currentlevel" Then
                If SelectedItem Is Nothing Then Return -1
                ' A Nothing row in the tuple asks for the level of the selected row. A handler
                ' writes the level into Item2; with no handler the value returned is 0.
                Dim args As New EventArgs(Of Tuple(Of Row, Integer))(Tuple.Create(CType(Nothing, Row), 0))
                RaiseEvent GetCurrentLevel(Me, args)
                Return args.Value.Item2
            End If
            Return Nothing
        End Function

#End Region

#Region "Edit data"

        Public Sub EditDataLoadedWithoutChanges()
            ' The edit form reports that the record of the new selection is shown, which lets the
            ' selection move again.
            IsEditDataLoaded = True
        End Sub

        Public Sub FillColumDataField(column As ListColumnViewModel, ByRef canUpdate As Boolean)
            ' Editing a cell is allowed only when no edit load is pending and the column is bound
            ' to an edit form field.
            canUpdate = IsEditDataLoaded AndAlso column IsNot Nothing AndAlso column.DataField IsNot Nothing
        End Sub

        ''' <summary>
        ''' An edit in the tree is written to the matching field of the edit form; the tree row
        ''' follows through OnEditItemValueChanged.
        ''' </summary>
        Public Sub UpdateDataEditFields(column As ListColumnViewModel, oldValue As Object, newValue As Object, ByRef canUpdate As Boolean)
            canUpdate = False
            If Not IsEditDataLoaded OrElse column Is Nothing OrElse column.DataField Is Nothing Then Return
            ' Only the edit form's field is written here. The change comes back through
            ' DataFieldValueChanged.
            column.DataField.ValueObject = newValue
            canUpdate = True
        End Sub

        Private Sub OnEditItemValueChanged(sender As Object, e As PropertyChangedEventArgs)
            RaiseEvent EditDataFieldValueChanged(sender, e)
        End Sub

        Public Function OnEditDataInsert(data As DataContainer, search As Boolean, persist As Boolean) As Row
            If Not HasDataEditParent OrElse data Is Nothing Then Return Nothing
            ' A pending NewRow is reused; otherwise a row in New state is created. Every tree
            ' field is copied from the edit record.
            Dim row = If(NewRow, New Row() With {.State = DataContainerState.New})
            For Each field In _metadata.Fields
                row(field.Name) = data(field.Name)
            Next
            ' Only a freshly created row is added and selected. A reused NewRow is already in the
            ' tree.
            If NewRow Is Nothing Then
                _itemsSource.Add(row)
                SetSelectedItemAsync(row).VoidAwait()
            End If
            ' Either way the row is no longer pending, so the next selection move keeps it.
            NewRow = Nothing
            Return row
        End Function

        Public Sub OnEditDataUpdate(data As DataContainer, primKeySegments As NamedParameters)
            If Not HasDataEditParent OrElse data Is Nothing Then Return
            ' The row is found by the primary key segments of the edit form. When none matches,
            ' the update is ignored.
            Dim row = GetDataRow(primKeySegments)
            If row Is Nothing Then Return
            For Each field In _metadata.Fields
                row(field.Name) = data(field.Name)
            Next
            RaiseEvent NeedsRefresh(Me, EventArgs.Empty)
        End Sub

        Public Sub OnEditDataDelete()
            If Not HasDataEditParent Then Return
            Dim item = SelectedItem
            ' Without a selection it is not known which row was deleted, so the whole tree is
            ' loaded again.
            If item Is Nothing Then
                RefreshData()
                Return
            End If
            ' The selection is cleared before the row leaves the collection, so the selection does
            ' not refer to a removed row.
            RemoveSelection()
            _itemsSource.Remove(item)
        End Sub

        Public Sub DiscardSelectedItem(data As DataContainer, primKeySegments As NamedParameters)
            ' The row is found by key, falling back to the selected row. Only a pending new row is
            ' removed; any other row stays.
            Dim row = If(GetDataRow(primKeySegments), SelectedItem)
            If row IsNot Nothing AndAlso ReferenceEquals(row, NewRow) Then
                RemoveSelection()
                _itemsSource.Remove(row)
                NewRow = Nothing
            End If
            ' Discarding always ends a pending edit load, so the selection can move again.
            IsEditDataLoaded = True
        End Sub

#End Region

#Region "Drag and drop"

        ''' <summary>
        ''' Each step of a drag asks the server (TreeDragDrop with the step as MethodName) whether
        ''' the rows may be taken, moved over or dropped on the target. A tree without a drag and
        ''' drop class allows no drag.
        ''' </summary>
        Private Function CallTreeDragDrop(methodName As String, nodes As RowSet, target As Row, ByRef message As String) As Boolean
            ' The error message is cleared on each step. Without a drag and drop class the step is
            ' refused and no message is set.
            _dragDropErrorMessage = Nothing
            If String.IsNullOrEmpty(_metadata.DragDropClassName) Then Return False
            Try
                Dim request As New TreeDragDropRequest() With {
                    .MethodName = methodName,
                    .PartKey = _metadata.KeyValue,
                    .Part = _metadata,
                    .SourceRows = nodes,
                    .TargetRow = target}
                ' Each step is a server call on the calling thread. Any exception, including one
                ' from a missing core, is logged and its message returned.
                Dim response = CoreFactory.GetCore().TreeDragDrop(request, _appContext)
                ' A missing response refuses the step without a message.
                If response Is Nothing Then Return False
                If Not response.Success Then
                    _dragDropErrorMessage = response.Error
                    message = response.Error
                End If
                ' A failed response also hands its error text to the caller and
                ' DragDropErrorMessage.
                Return response.Success
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                _dragDropErrorMessage = ex.Message
                message = ex.Message
                Return False
            End Try
        End Function

        Public Function StartDrag(nodes As RowSet, ByRef message As String) As Boolean
            ' Taking the rows has no target yet.
            Return CallTreeDragDrop("StartDrag", nodes, Nothing, message)
        End Function

        Public Function DragOver(nodes As RowSet, target As Row, ByRef message As String) As Boolean
            ' Asked while the pointer is over a target row. The result tells whether the rows may
            ' be dropped there.
            Return CallTreeDragDrop("DragOver", nodes, target, message)
        End Function

        Public Function DragLeave(nodes As RowSet, ByRef message As String) As Boolean
            ' Sent when the pointer leaves a target, with no target row.
            Return CallTreeDragDrop("DragLeave", nodes, Nothing, message)
        End Function

        ''' <summary>
        ''' After a successful drop the moved rows take the target's id as their parent id.
        ''' </summary>
        Public Function Drop(nodes As RowSet, target As Row, ByRef message As String) As Boolean
            ' The rows change only after the server accepted the drop.
            If Not CallTreeDragDrop("Drop", nodes, target, message) Then Return False
            If Not String.IsNullOrEmpty(_metadata.ParentIdFieldName) AndAlso Not String.IsNullOrEmpty(_metadata.IdFieldName) Then
                For Each node As Row In nodes
                    ' For example, with a target id of 7 every dragged row gets parent id 7.
                    ' Nothing is saved here.
                    node(_metadata.ParentIdFieldName) = target(_metadata.IdFieldName)
                Next
            End If
            Return True
        End Function

        Public Function Dropped(nodes As RowSet, target As Row, ByRef message As String) As Boolean
            ' This step only informs the server. The rows are left as they are.
            Return CallTreeDragDrop("Dropped", nodes, target, message)
        End Function

#End Region

    End Class

End Namespace
