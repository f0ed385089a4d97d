' Keeps the state behind a list part's grid. The constructor picks a server-mode or client-mode
' items source, and Initialize builds column view models from the list metadata and applies its
' open filters. Selection is tracked both by row and by key, so a reload can find the same records
' again. When a data-edit part sits above the list, edits are mirrored both ways: edit-field
' changes are written into the selected row, first-edit snapshots allow discarding, and insert,
' update, delete and create notifications add or alter rows. Loading events from the items source
' drive the loading decorator, the selection restore and the total-line refresh, while Begin...
' scopes suppress notifications or selection handling during work.
Imports System.ComponentModel
Imports System.Threading
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.CollectionViewHelpers
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports DevExpress.Data.Filtering
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Collections.ObjectModel
Imports System.Windows
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports System.Windows.Data
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.MasterDetailViewHelpers
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports System.Globalization
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Telerik.Windows.Data
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.Shared.DragDataObjects
Imports JetBrains.Annotations

Namespace PartControls.List.View

    Partial Friend Class ListPartViewModel
        Inherits ViewModelBase
        Implements IDisposable

        ''' <summary>
        ''' Event payload that asks subscribers whether a pending selection change to NewItem should
        ''' be ignored; a handler sets Cancel to True to ignore it, and
        ''' RaiseShouldIgnoreSelectionChange returns that flag.
        ''' </summary>
        Public Class ShouldIgnoreSelectionChangeEventArgs
            Inherits CancelEventArgs

            Private _NewItem As Row
            Public Property NewItem As Row
                Get
                    Return _NewItem
                End Get
                Set(ByVal value As Row)
                    _NewItem = value
                End Set
            End Property

            Public Sub New(newItem As Row)
                Me.NewItem = newItem
            End Sub
        End Class

#Region "Constructor/Destructor"

        ''' <summary>
        ''' Wires the view model to its presenter and optional data-edit part, then creates exactly
        ''' one items source. Its loading events are subscribed before anything can load.
        ''' Multiselect is turned on when any function in the function set supports it, but always
        ''' stays off below a data-edit parent.
        ''' </summary>
        Friend Sub New(partControl As ListPartControl, metadata As ListPart, workIn As PartControlBase.WorkerIn, serviceGuid As Guid, appContext As ApplicationContext, dataEditPart As DataEditPart, dataEditPartViewModel As DataEditPartViewModel, synchronizationContext As System.Threading.SynchronizationContext)

            _metadata = metadata

            _dataEditPart = dataEditPart
            _dataEditPartViewModel = dataEditPartViewModel
            _presenter = partControl
            _workIn = workIn

            ' -1 marks that no row is selected; RestoreSelection resets to the same value when the
            ' selected row disappears.
            _selectedIndex = -1
            _selectedIndexes = New List(Of Integer)

            _hasDataEditParent = _presenter.HasDataEditParent
            _hasDataSearchParent = _presenter.HasDataSearchParent

            _filterConfigurationViewModel = New FilterConfigurationViewModel2(synchronizationContext)

            ' Neither source field is set yet, so IsServerModeList falls through to the metadata
            ' ReadMode and then to IsNavigationOrSearchPart.
            If IsServerModeList Then
                _itemsSourceServer = New ListPartItemsSourceServer(workIn, serviceGuid, appContext, metadata, _presenter, Me, _dataEditPart, synchronizationContext)
            Else
                _itemsSourceClient = New ListPartItemsSourceClient(workIn, serviceGuid, appContext, metadata, _presenter, Me, _dataEditPart, synchronizationContext)
            End If
            ' Begin, DataLoaded and End form one load cycle: begin shows the decorator and
            ' snapshots the selected keys, DataLoaded restores the selection, and end hides the
            ' decorator again. ItemsSource resolves to whichever source was just built.
            AddHandler ItemsSource.BeginLoadingData, AddressOf OnBeginItemSourceLoadingData
            AddHandler ItemsSource.DataLoaded, AddressOf OnItemSourceDataLoaded
            AddHandler ItemsSource.EndLoadingData, AddressOf OnEndItemSourceLoadingData
            AddHandler ItemsSource.ExceptionOccured, AddressOf OnItemSourceExceptionOccured


            '-- ist mindestens eine Funktion multiselektierbar
            _isMultiselect = False
            If (Not metadata.FunctionSet Is Nothing) Then
                If (Not metadata.FunctionSet.Functions Is Nothing) Then
                    If metadata.FunctionSet.Functions.Count > 0 Then
                        Dim func As [Function]
                        For Each func In metadata.FunctionSet.Functions
                            If (func.IsMultiselectSupported) Then
                                _isMultiselect = True
                            End If
                        Next
                    End If
                End If
            End If
            ' A data-edit parent overrides the function set, so such a list is always
            ' single-select.
            If (HasDataEditParent) Then
                _isMultiselect = False
            End If


            ' HasSelectionPart reads _metadata.SelectionPart, so metadata must not be Nothing
            ' here.
            If HasSelectionPart Then
                Me.SelectionViewModel = _presenter.SelectionViewModel
            End If

        End Sub

        ''' <summary>
        ''' Runs after construction. Order matters: InitColumns fills Columns before
        ''' ApplyOpenFilter, which looks columns up through GetColumnVm to mark read-only filter
        ''' cells and to choose the filter prefix. Cancellation is checked between the steps, so an
        ''' abandoned initialization stops at a step boundary with an OperationCanceledException.
        ''' </summary>
        Public Sub Initialize(cancellationToken As CancellationToken)
            cancellationToken.ThrowIfCancellationRequested()
            _filterConfigurationViewModel.Initialize(_presenter.MyMetadata, _presenter)
            cancellationToken.ThrowIfCancellationRequested()
            InitColumns(cancellationToken)
            cancellationToken.ThrowIfCancellationRequested()
            ApplyOpenFilter()
            cancellationToken.ThrowIfCancellationRequested()

            ' IsSyncServerModeList returns False in this class, so this synchronous preload is
            ' skipped.
            If IsSyncServerModeList Then
                ItemsSourceInternal.PreloadData()
            End If
        End Sub

        ''' <summary>
        ''' Work happens only for explicit disposal. Setting ViewIsLoaded to False first makes
        ''' IgnoreImplicietSelectionChanges, SuppressExternalNotifications and
        ''' ShowNonBlockingLoadingDecorator report True while handlers are removed. The handlers
        ''' added in InitColumns are detached here, so the edit view model's events no longer
        ''' reference this instance.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If (disposing) Then
                ViewIsLoaded = False
                If Not _dataEditPartViewModel Is Nothing Then
                    RemoveHandler _dataEditPartViewModel.DataCreate, AddressOf OnEditDataCreate
                    RemoveHandler _dataEditPartViewModel.DataChanged, AddressOf OnEditDataChanged
                End If

                ' The Columns getter creates an empty collection on demand, so it is never
                ' Nothing. Each column's DataField handler is detached before the column is
                ' released.
                If (Not Columns Is Nothing) Then
                    For Each vm As ListColumnViewModel In Columns
                        If vm Is Nothing Then Continue For
                        If (Not vm.DataField Is Nothing) Then
                            RemoveHandler vm.DataField.DataFieldValueChanged, AddressOf OnEditItemValueChanged
                        End If
                        vm.Release()
                    Next
                    Columns.Clear()
                End If
            End If
        End Sub

        '■■Destruktor
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            'Wenn Dispose() aufgerufen wird, werden die Ressourcen freigegeben
            GC.SuppressFinalize(Me)
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Presenter As IPartControl
            Get
                Return _presenter
            End Get
        End Property

        Private ReadOnly _filterConfigurationViewModel As FilterConfigurationViewModel2
        Public ReadOnly Property FilterConfigurationViewModel As FilterConfigurationViewModel2
            Get
                Return _filterConfigurationViewModel
            End Get
        End Property

        ''' <summary>
        ''' Set in the constructor from the presenter only when the metadata has a selection part;
        ''' NavigationSelectionMacroCallback tolerates Nothing here.
        ''' </summary>
        Public Property SelectionViewModel As ListPartSelectionViewModel

        ''' <summary>
        ''' Read from the presenter on every access; nothing is cached.
        ''' </summary>
        Public ReadOnly Property IsDeferredRefresh() As Boolean
            Get
                Return _presenter.IsDeferredRefresh
            End Get
        End Property

        Private _viewIsLoaded As Boolean
        ''' <summary>
        ''' Several properties read True whenever the view is not loaded, so they are re-notified on
        ''' every change of this flag. On load, parts that edit only existing data select the first
        ''' row. Otherwise the edit data is initialized inside an ignore-selection scope, so the
        ''' grid's own selection events cannot override it.
        ''' </summary>
        Public Property ViewIsLoaded() As Boolean
            Get
                Return _viewIsLoaded
            End Get
            Set(ByVal value As Boolean)
                If Not (value = _viewIsLoaded) Then
                    _viewIsLoaded = value
                    If (value) Then
                        ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "View Is Loaded")

                        ' SelectEditOnlyExistingData selects row 0 itself and returns True, in
                        ' which case OnEditDataInit must not run.
                        If Not SelectEditOnlyExistingData() Then
                            ' Initialisieren der Edit-Daten
                            Using BeginIgnoreImplicietSelectionChanges()
                                OnEditDataInit()
                            End Using
                        End If
                    End If

                    OnPropertyChanged("ViewIsLoaded")

                    OnPropertyChanged("ShowNonBlockingLoadingDecorator")
                    OnPropertyChanged("IgnoreImplicietSelectionChanges")

                    ' Falls die View im Zuge einer Grid-Virtualisierung entladen wird, dann müssen wir das row-Property an der eigenen 
                    ' View-Model zu aktualisieren (sonst werden Werteänderungen auf der falschen Datenetnität vorgenommen!).
                    OnPropertyChanged("SelectedItemInternal")
                End If
            End Set
        End Property

        Private _NewRow As Row
        Public Property NewRow() As Row
            Get
                Return _NewRow
            End Get
            Set(ByVal value As Row)
                _NewRow = value
            End Set
        End Property

        Private _isSelectionChanging As Boolean
        Public ReadOnly Property IsSelectionChanging As Boolean
            Get
                Return _isSelectionChanging
            End Get
        End Property

        ''' <summary>
        ''' Always returns a fresh list and never Nothing, so callers may modify it. In multiselect
        ''' mode it copies SelectedItemsInternal. Otherwise it wraps SelectedItem in a one-element
        ''' list, or returns an empty list when nothing is selected.
        ''' </summary>
        <NotNull>
        Public ReadOnly Property SelectedItems As List(Of Row)
            Get
                If IsMultiselect Then
                    If SelectedItemsInternal Is Nothing Then
                        Return New List(Of Row)
                    Else
                        Return SelectedItemsInternal.ToList()
                    End If
                Else
                    If SelectedItem Is Nothing Then
                        Return New List(Of Row)
                    Else
                        Dim singleList = New List(Of Row)(1)
                        singleList.Add(SelectedItem)
                        Return singleList
                    End If
                End If
            End Get
        End Property


        ''' <summary>
        ''' Lazily created, so the getter never returns Nothing. The setter replaces the whole
        ''' collection, recomputes _selectedKeys and _selectedIndexes, and raises
        ''' SelectedItemsChanged unless external notifications are suppressed.
        ''' </summary>
        Public Property SelectedItemsInternal() As ObservableCollection(Of Row)
            Get
                If _selectedItems Is Nothing Then
                    _selectedItems = New ObservableCollection(Of Row)()
                End If
                Return _selectedItems
            End Get
            Set(value As ObservableCollection(Of Row))
                _selectedItems = value
                UpdateIndexes()
                OnPropertyChanged("SelectedItemsInternal")
                OnPropertyChanged("SelectedItems")
                If (Not SuppressExternalNotifications) Then
                    RaiseEvent SelectedItemsChanged(Me, New EventArgs(Of List(Of Row))(SelectedItems))
                End If
            End Set
        End Property
        Private _selectedItems As ObservableCollection(Of Row) = Nothing

        ''' <summary>
        ''' Binding target for the grid's current row. The getter prefers a postponed item over
        ''' SelectedItem and returns Nothing when that row is no longer in ItemsSource, except for a
        ''' not-loaded placeholder row, which is returned as is. The setter ignores grid-driven
        ''' changes while implicit selection changes are ignored, which includes whenever the view
        ''' is not loaded. It never clears the selection on Nothing; clearing goes through
        ''' RemoveSelection.
        ''' </summary>
        Public Property SelectedItemInternal As Row
            Get
                Dim internalRow = If(_postponedSelectedItemIsSet, _postponedSelectedItem, SelectedItem)
                If Not internalRow Is Nothing Then
                    If ListPartHelper.IsNotLoadedRow(internalRow) OrElse ItemsSource.Contains(internalRow) Then Return internalRow
                End If
                Return Nothing
            End Get
            Set(value As Row)
                If IgnoreImplicietSelectionChanges Then
                    ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), ListPartHelper.ListLoggingType.SelectedItem, "IgnoreSelectionChangesFromSelectedItemInternal: {0}", value)
                    Return
                End If
                If value Is Nothing Then
                    ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), ListPartHelper.ListLoggingType.SelectedItem, "Nothing")
                    Return
                End If

                ' SetSelectedItemAsync is started and not awaited here, so the setter can return
                ' before the selection has finished.
                SetSelectedItemAsync(value).VoidAwait()
            End Set
        End Property

        Private _selectedItem As Row = Nothing
        Public ReadOnly Property SelectedItem As Row
            Get
                Return _selectedItem
            End Get
        End Property

        Private _currentItem As Row = Nothing
        ''' <summary>
        ''' Tracks the grid's focused row separately from SelectedItem; OnEditDataCreate,
        ''' SelectEditOnlyExistingData and RemoveSelection set both together.
        ''' </summary>
        Public Property CurrentItem As Row
            Get
                Return _currentItem
            End Get
            Set(value As Row)
                ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), ListPartHelper.ListLoggingType.SelectedItem, "set:" & Environment.NewLine & "{0}", value)
                Me.SetValue(Of Row)(_currentItem, value, "CurrentItem")
            End Set
        End Property

        ''' <summary>
        ''' Built by ApplyOpenFilter from the metadata's ad hoc filters; Nothing when no filter
        ''' applies.
        ''' </summary>
        Public ReadOnly Property FilterCriteria() As CriteriaOperator
            Get
                Return _filterCriteria
            End Get
        End Property

        Private _metadata As ListPart
        Public Property Metadata() As ListPart
            Get
                Return _metadata
            End Get
            Set(ByVal value As ListPart)
                Me.SetValue(_metadata, value, "Metadata")
            End Set
        End Property

        Private _isEnabled As Boolean = True
        Public Property IsEnabled() As Boolean
            Get
                Return _isEnabled
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isEnabled, value, "IsEnabled")
            End Set
        End Property

        Private _isVisible As Boolean = True
        Public Property IsVisible() As Boolean
            Get
                Return _isVisible
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isVisible, value, "IsVisible")
            End Set
        End Property

        Private _isMultiselect As Boolean
        ''' <summary>
        ''' Initialized in the constructor from the function set and the edit parent; the setter
        ''' allows changing it later.
        ''' </summary>
        Public Property IsMultiselect() As Boolean
            Get
                Return _isMultiselect
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isMultiselect, value, "IsMultiselect")
            End Set
        End Property

        Private _columns As ObservableCollection(Of ListColumnViewModel)
        Public Property Columns() As ObservableCollection(Of ListColumnViewModel)
            Get
                If _columns Is Nothing Then
                    _columns = New ObservableCollection(Of ListColumnViewModel)
                End If
                Return _columns
            End Get
            Set(ByVal value As ObservableCollection(Of ListColumnViewModel))
                Me.SetValue(_columns, value, "Columns")
            End Set
        End Property

        Private _isColumnChooserVisible As Boolean
        ''' <summary>
        ''' Closing the chooser persists the grid layout into metadata, but only when editing is not
        ''' allowed and the metadata has fields. SaveColumnInfos runs before the value changes,
        ''' while the chooser is still open. A refresh follows only when a column became visible or
        ''' moved, because UseColumnForGetData left hidden columns out of the last query when
        ''' editing is not allowed.
        ''' </summary>
        Public Property IsColumnChooserVisible As Boolean
            Get
                Return _isColumnChooserVisible
            End Get
            Set(value As Boolean)
                Dim savePosition As Boolean = False
                If (Not IsEditingAllowed) AndAlso (Not Me.Metadata Is Nothing AndAlso Not Me.Metadata.Fields Is Nothing) Then
                    If value = False Then
                        If _isColumnChooserVisible = True Then savePosition = Me.SaveColumnInfos()
                    End If
                End If
                Me.SetValue(_isColumnChooserVisible, value, "IsColumnChooserVisible")
                If savePosition Then RefreshData()
            End Set
        End Property

        ''' <summary>
        ''' Asks the view, through GetColumnInfos, for each column's visible index and width, and
        ''' writes them back into the matching ListPartField. An index outside 0..255 means hidden:
        ''' an Always field becomes Never and its Position resets to 0. A visible index i gives
        ''' Position i+1, e.g. index 2 becomes Position 3. Widths are rounded by CInt and stored
        ''' only when positive. The result is True only when a field was shown or repositioned.
        ''' </summary>
        Friend Function SaveColumnInfos() As Boolean
            Dim ReloadList As Boolean = False
            Dim columns = New Dictionary(Of String, Tuple(Of Integer, Double))
            ' Handlers fill the dictionary passed in; with no handler it stays empty and the
            ' metadata is left unchanged.
            RaiseEvent GetColumnInfos(Me, New EventArgs(Of Dictionary(Of String, Tuple(Of Integer, Double)))(columns))
            Dim f As Renlarex.Shared.RealTimeData.Common.ListPartField
            Dim W As Integer
            For Each column As KeyValuePair(Of String, Tuple(Of Integer, Double)) In columns
                f = Me.Metadata.Fields.TryGetItem(column.Key)
                If Not f Is Nothing Then
                    If column.Value.Item1 < 0 Or column.Value.Item1 > 255 Then
                        If f.Visibility = Enumerations.Visibility.Always Then
                            f.Visibility = Enumerations.Visibility.Never
                            If Not f.Position = 0 Then
                                f.Position = 0
                                Me.Metadata.HasChanges = True
                            End If
                        End If
                    Else
                        ' A previously hidden field or a moved one needs a reload; a change of
                        ' width alone does not.
                        If f.Visibility = Enumerations.Visibility.Never Or f.Position <> column.Value.Item1 + 1 Then
                            f.Visibility = Enumerations.Visibility.Always
                            f.Position = column.Value.Item1 + 1
                            ReloadList = True
                            Me.Metadata.HasChanges = True
                        End If
                    End If
                    W = CInt(column.Value.Item2)
                    If W > 0 Then
                        If (W <> f.Width) Then
                            f.Width = W
                            Me.Metadata.HasChanges = True
                        End If
                    End If
                End If
            Next
            Return ReloadList
        End Function

        ''' <summary>
        ''' The constructor sets exactly one of the two sources; the server source is checked first.
        ''' </summary>
        Public ReadOnly Property ItemsSourceInternal As ListPartItemsSourceBase
            Get
                If Not _itemsSourceServer Is Nothing Then Return _itemsSourceServer
                Return _itemsSourceClient
            End Get
        End Property

        Public ReadOnly Property ItemsSource As IListPartData
            Get
                Return Me.ItemsSourceInternal
            End Get
        End Property


        Private _itemsSourceView As System.Windows.Data.CollectionView
        ''' <summary>
        ''' Created once on first access over the current items source; later calls return the same
        ''' view.
        ''' </summary>
        Public ReadOnly Property ItemsSourceView As System.Windows.Data.CollectionView
            Get
                If _itemsSourceView Is Nothing Then
                    _itemsSourceView = New System.Windows.Data.CollectionView(CType(ItemsSource, System.Collections.IEnumerable))
                End If
                Return _itemsSourceView
            End Get
        End Property

        Private ReadOnly _itemsSourceServer As ListPartItemsSourceServer
        Private ReadOnly _itemsSourceClient As ListPartItemsSourceClient

        Private _hasMoreData As Boolean

        ''' <summary>
        ''' Only the DataLoaded handler sets this, and only client-mode lists can report more data.
        ''' </summary>
        Public Property HasMoreData() As Boolean
            Get
                Return _hasMoreData
            End Get
            Private Set(ByVal value As Boolean)
                SetValue(_hasMoreData, value, "HasMoreData")
            End Set
        End Property

        Private ReadOnly _hasDataEditParent As Boolean
        ''' <summary>
        ''' Ist ein Datenkoordinationspart in der Hierarchie vorhanden
        ''' </summary>
        Public ReadOnly Property HasDataEditParent As Boolean
            Get
                Return _hasDataEditParent
            End Get
        End Property

        ''' <summary>
        ''' False whenever there is no edit parent or no edit part; otherwise the edit part's
        ''' HasChanges decides.
        ''' </summary>
        Public ReadOnly Property HasDataEditParentChanges As Boolean
            Get
                If Not _hasDataEditParent Then Return False
                If _dataEditPart Is Nothing Then Return False
                Return _dataEditPart.HasChanges
            End Get
        End Property

        Private ReadOnly _hasDataSearchParent As Boolean
        ''' <summary>
        ''' Ist ein Datensuchkoordinationspart in der Hierarchie vorhanden
        ''' </summary>
        Public ReadOnly Property HasDataSearchParent As Boolean
            Get
                Return _hasDataSearchParent
            End Get
        End Property

        ''' <summary>
        ''' Ist die Liste im Navigationsbetrieb
        ''' </summary>
        Public ReadOnly Property IsNavigationOrSearchPart As Boolean
            Get
                Return _hasDataEditParent Or _hasDataSearchParent
            End Get
        End Property

        ''' <summary>
        ''' Once constructed, the chosen source decides. Before that, during the constructor, the
        ''' metadata ReadMode decides, and any other ReadMode falls back to
        ''' IsNavigationOrSearchPart. A list below a data-search part therefore defaults to server
        ''' mode.
        ''' </summary>
        Public ReadOnly Property IsServerModeList As Boolean
            Get
                If Not _itemsSourceServer Is Nothing Then Return True
                If Not _itemsSourceClient Is Nothing Then Return False

                If Not _metadata Is Nothing Then
                    If (_metadata.ReadMode = ListPartReadMode.Clientmode) Then
                        Return False
                    ElseIf (_metadata.ReadMode = ListPartReadMode.Servermode) Then
                        Return True
                    End If
                End If

                Return IsNavigationOrSearchPart
            End Get
        End Property

        ''' <summary>
        ''' Always False in this class, so IsAsyncServerModeList equals IsServerModeList and
        ''' Initialize never preloads synchronously.
        ''' </summary>
        Public ReadOnly Property IsSyncServerModeList As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsAsyncServerModeList As Boolean
            Get
                If (Not Me.IsServerModeList) OrElse (Me.IsSyncServerModeList) Then Return False
                Return True
            End Get
        End Property

        Public ReadOnly Property IsClientModeList As Boolean
            Get
                Return Not IsServerModeList
            End Get
        End Property


        Private _isEditDataLoading As Boolean
        ''' <summary>
        ''' Without a data-edit parent this always reads False. Setting True clears
        ''' IsEditDataLoaded. Setting False tries to apply a postponed selection, which
        ''' ApplyPostponedSelectedItem only does once loading is over.
        ''' </summary>
        Public Property IsEditDataLoading() As Boolean
            Get
                If Not HasDataEditParent Then Return False
                Return _isEditDataLoading
            End Get
            Private Set(ByVal value As Boolean)
                _isEditDataLoading = value
                If _isEditDataLoading Then
                    _isEditDataLoaded = False
                Else
                    ApplyPostponedSelectedItem()
                End If
            End Set
        End Property

        Private _isEditDataLoaded As Boolean
        ''' <summary>
        ''' Without a data-edit parent this always reads True. Setting True also ends
        ''' IsEditDataLoading, which in turn applies a postponed selection. EditDataLoaded is raised
        ''' on every set, even when the value is unchanged. FillColumDataField, UpdateDataEditFields
        ''' and OnEditItemValueChanged do nothing until this reads True.
        ''' </summary>
        Public Property IsEditDataLoaded() As Boolean
            Get
                If Not HasDataEditParent Then Return True
                Return _isEditDataLoaded
            End Get
            Private Set(ByVal value As Boolean)
                _isEditDataLoaded = value
                If _isEditDataLoaded Then IsEditDataLoading = False
                RaiseEvent EditDataLoaded(Me, New EventArgs(Of Boolean)(value))
            End Set
        End Property

        ''' <summary>
        ''' True only below a data-edit parent with both the edit part and its view model present,
        ''' the edit part's NavigationPartEditMode not ReadOnly, and its Usage not View.
        ''' </summary>
        Public ReadOnly Property IsEditingAllowed As Boolean
            Get
                If (Me.HasDataEditParent AndAlso Not Me._dataEditPartViewModel Is Nothing AndAlso Not Me._dataEditPart Is Nothing) Then
                    If _dataEditPart.NavigationPartEditMode <> ListPartEditMode.ReadOnly AndAlso _dataEditPart.Usage <> DataEditUsageEnum.View Then
                        Return True
                    End If
                End If
                Return False
            End Get
        End Property

        Private _executeDefaultActionCommand As ICommand
        ''' <summary>
        ''' Lazily created. The command parameter must be a Row; anything else is ignored by
        ''' ExecuteDefaultAction(Object).
        ''' </summary>
        Public ReadOnly Property ExecuteDefaultActionCommand As ICommand
            Get
                If _executeDefaultActionCommand Is Nothing Then
                    _executeDefaultActionCommand = New DelegateCommand(AddressOf ExecuteDefaultAction)
                End If
                Return _executeDefaultActionCommand
            End Get
        End Property

        Private _lastCanceled As DateTime = DateTime.MinValue
        Private ReadOnly _presenter As ListPartControl
        Private ReadOnly _workIn As PartControlBase.WorkerIn
        ''' <summary>
        ''' Snapshots of original row values, keyed by GetRowTempKeyString; each inner dictionary
        ''' maps a column name to its value. Filled by StoreOldValues, consumed by RestoreOldValues
        ''' and RemoveOldValues, and cleared by InitColumns.
        ''' </summary>
        Private ReadOnly _oldRows As New Dictionary(Of String, Dictionary(Of String, Object))
        ''' <summary>
        ''' Data-source key field names that correspond to the edit part's primary keys, in
        ''' PrimaryKey1..3 order with empty slots skipped. They define which list row matches an
        ''' edit record.
        ''' </summary>
        Private ReadOnly _mappedDataSourceKeyFields As New List(Of String)

        ''' <summary>
        ''' Gibt an, ob ein Datenerfassungspart der direkte Parent ist
        ''' </summary>
        Private ReadOnly _dataEditPart As DataEditPart
        Private ReadOnly _dataEditPartViewModel As DataEditPartViewModel

        ''' <summary>
        ''' Nothing means unset, in which case the getter falls back to IsNavigationOrSearchPart.
        ''' </summary>
        Private _isAutoFilterRowVisible As System.Nullable(Of Boolean)
        Public Property IsAutoFilterRowVisible() As Boolean
            Get
                Return If(_isAutoFilterRowVisible, IsNavigationOrSearchPart)
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isAutoFilterRowVisible, value, "IsAutoFilterRowVisible")
            End Set
        End Property

        Public ReadOnly Property IsSearchContolAllowed As Boolean
            Get
                Return IsClientModeList
            End Get
        End Property

        ''' <summary>
        ''' Server-mode lists never show the search control and ignore writes. Otherwise the
        ''' metadata's value wins, defaulting to True; a write stores the value in metadata and
        ''' marks it as changed.
        ''' </summary>
        Public Property ShowSearchControl As Boolean
            Get
                If (Me.IsServerModeList) Then Return False
                If (Not _metadata Is Nothing) AndAlso (Not _metadata.ShowSearchControl Is Nothing) Then Return _metadata.ShowSearchControl.Value
                Return True
            End Get
            Set(value As Boolean)
                If (Me.IsServerModeList) Then Return
                If (Not _metadata Is Nothing) Then
                    _metadata.ShowSearchControl = value
                    _metadata.HasChanges = True
                End If
            End Set
        End Property

        Private _isGroupPanelVisible As System.Nullable(Of Boolean)
        ''' <summary>
        ''' An unset value reads as False.
        ''' </summary>
        Public Property IsGroupPanelVisible() As Boolean
            Get
                Return (_isGroupPanelVisible.HasValue AndAlso _isGroupPanelVisible.Value)
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isGroupPanelVisible, value, "IsGroupPanelVisible")
            End Set
        End Property

        Public ReadOnly Property IsGroupPanelAllowed As Boolean
            Get
                Return IsClientModeList
            End Get
        End Property

        Public ReadOnly Property IsTotalSummaryAllowed As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsTotalSummaryMenuAllowed As Boolean
            Get
                Return IsClientModeList
            End Get
        End Property

        Private _isTotalSummaryVisible As System.Nullable(Of Boolean)
        Public Property IsTotalSummaryVisible() As Boolean
            Get
                Return (_isTotalSummaryVisible.HasValue AndAlso _isTotalSummaryVisible.Value)
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isTotalSummaryVisible, value, "IsTotalSummaryVisible")
            End Set
        End Property

        ''' <summary>
        ''' HasValue tells whether visibility was ever assigned; IsTotalSummaryVisible reads False
        ''' both when unset and when set to False.
        ''' </summary>
        Public Property IsTotalSummaryVisibilitySet() As Boolean
            Get
                Return _isTotalSummaryVisible.HasValue
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(_isTotalSummaryVisible, value, "IsTotalSummaryVisibilitySet")
            End Set
        End Property

        ''' <summary>
        ''' Throws when _metadata is Nothing, so the constructor relies on metadata being supplied.
        ''' </summary>
        Public ReadOnly Property HasSelectionPart As Boolean
            Get
                Return Not _metadata.SelectionPart Is Nothing
            End Get
        End Property

#End Region ' Properties

#Region "Events"
        Public Delegate Sub GetRecordCountHandler(ByVal sender As Object, ByVal e As EventArgs(Of Integer))
        Public Delegate Sub QueryTotalSummariesHandler(ByVal sender As Object, ByVal e As EventArgs(Of List(Of Tuple(Of String, ListPartSummaryType))))
        Public Delegate Sub EditDataLoadingHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub EditDataLoadedHandler(ByVal sender As Object, ByVal e As EventArgs(Of Boolean))
        Public Delegate Sub EditDataFieldValueChangedHandler(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        Public Delegate Sub SelectedItemsChangedHandler(ByVal sender As Object, ByVal e As EventArgs(Of List(Of Row)))
        Public Delegate Sub SelectedItemChangedHandler(ByVal sender As Object, ByVal e As EventArgs(Of Row))
        Public Delegate Sub SelectedItemCanceledHandler(ByVal sender As Object, ByVal e As EventArgs(Of Row))
        Public Delegate Sub ExecuteFunctionRequestedHandler(ByVal sender As Object, ByVal e As EventArgs(Of [Function]))
        Public Delegate Sub GetColumnInfosHandler(ByVal sender As Object, ByVal e As EventArgs(Of Dictionary(Of String, Tuple(Of Integer, Double))))
        Public Delegate Sub NeedsRefreshTotalLineHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub NeedsRefreshHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub NeedsRefreshSelectionHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub NeedsRefreshScrollPositionHandler(ByVal sender As Object, ByVal e As EventArgs(Of Row))
        Public Delegate Sub ShouldIgnoreSelectionChangeHandler(ByVal sender As Object, ByVal e As ShouldIgnoreSelectionChangeEventArgs)

        Public Event QueryRecordCount As GetRecordCountHandler
        Public Event QueryTotalSummaries As QueryTotalSummariesHandler


        Public Event EditDataLoading As EditDataLoadingHandler
        Public Event EditDataLoaded As EditDataLoadedHandler
        Public Event EditDataFieldValueChanged As EditDataFieldValueChangedHandler

        Public Event SelectedItemsChanged As SelectedItemsChangedHandler
        Public Event SelectedItemChanged As SelectedItemChangedHandler
        Public Event SelectedItemCanceled As SelectedItemCanceledHandler
        Public Event ExecuteFunctionRequested As ExecuteFunctionRequestedHandler
        Public Event GetColumnInfos As GetColumnInfosHandler
        Public Event NeedsRefreshTotalLine As NeedsRefreshTotalLineHandler

        Public Event NeedsRefresh As NeedsRefreshHandler
        Public Event NeedsRefreshSelection As NeedsRefreshSelectionHandler

        Public Event NeedsRefreshScrollPosition As NeedsRefreshScrollPositionHandler

        Public Event ShouldIgnoreSelectionChange As ShouldIgnoreSelectionChangeHandler

        ''' <summary>
        ''' Returns True when any handler set Cancel, meaning the change to newItem should be
        ''' ignored; with no handlers it returns False.
        ''' </summary>
        Private Function RaiseShouldIgnoreSelectionChange(newItem As Row) As Boolean
            Dim args = New ShouldIgnoreSelectionChangeEventArgs(newItem)
            RaiseEvent ShouldIgnoreSelectionChange(Me, args)
            Return args.Cancel
        End Function

        ' LoadingData
        '    -> DataLoaded
        ' EndLoadingData 
        Public Event DataLoaded As DataQueryLoadedHandler
        Public Event ExceptionOccured As ExceptionOccuredHandler

#End Region

#Region "Private Implicit Properties for Modal Screen"

        ''' <summary>
        ''' IsInitializingTotalSummary reads True while a scope from BeginInitializingTotalSummary
        ''' is open; disposing the returned object leaves the scope.
        ''' </summary>
        Private ReadOnly _isInitializingTotalSummary As New SimpleCountMonitor()
        Public ReadOnly Property IsInitializingTotalSummary As Boolean
            Get
                Return _isInitializingTotalSummary.IsSet
            End Get
        End Property
        Public Function BeginInitializingTotalSummary() As IDisposable
            Return _isInitializingTotalSummary.EnterWithSafeDisposable()
        End Function

        Private ReadOnly _ignoreImplicietSelectionChanges As New SimpleCountMonitor()
        ''' <summary>
        ''' Wraps the plain ignore monitor. Leaving this outer scope also restores the selection
        ''' from stored keys and raises NeedsRefreshSelection, so the grid resyncs once the ignored
        ''' changes are over.
        ''' </summary>
        Private ReadOnly _ignoreImplicietSelectionChangesWithRefreshSelection As New SimpleLambdaCountMonitor(
            Sub() _ignoreImplicietSelectionChanges.EnterUnsafe(), Sub()
                                                                      _ignoreImplicietSelectionChanges.Dispose()
                                                                      RestoreSelection()
                                                                      RaiseEvent NeedsRefreshSelection(Me, EventArgs.Empty)
                                                                  End Sub)

        ''' <summary>
        ''' True while an ignore scope is open and also whenever the view is not loaded, so grid
        ''' selection changes during load or unload never pass SelectedItemInternal's setter.
        ''' </summary>
        Public ReadOnly Property IgnoreImplicietSelectionChanges As Boolean
            Get
                If ViewIsLoaded AndAlso (Not _ignoreImplicietSelectionChanges.IsSet) Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Pass True to skip the selection restore and NeedsRefreshSelection that the default scope
        ''' performs when it is left.
        ''' </summary>
        Public Function BeginIgnoreImplicietSelectionChanges(Optional suppressRefreshSelection As Boolean = False) As IDisposable
            If suppressRefreshSelection Then Return _ignoreImplicietSelectionChanges.EnterWithSafeDisposable()
            Return _ignoreImplicietSelectionChangesWithRefreshSelection.EnterWithSafeDisposable()
        End Function

        Private ReadOnly _suppressExternalNotifications As New SimpleCountMonitor()
        ''' <summary>
        ''' True inside a BeginSuppressExternalNotifications scope and whenever the view is not
        ''' loaded; SelectedItemsChanged is not raised while it is True.
        ''' </summary>
        Public ReadOnly Property SuppressExternalNotifications As Boolean
            Get
                If ViewIsLoaded AndAlso (Not _suppressExternalNotifications.IsSet) Then Return False
                Return True
            End Get
        End Property
        Public Function BeginSuppressExternalNotifications() As IDisposable
            Return _suppressExternalNotifications.EnterWithSafeDisposable()
        End Function

        Private ReadOnly _isLoadingConfig As New SimpleCountMonitor()
        Public ReadOnly Property IsLoadingConfig As Boolean
            Get
                Return _isLoadingConfig.IsSet
            End Get
        End Property
        Public Function BeginLoadingConfig() As IDisposable
            Return _isLoadingConfig.EnterWithSafeDisposable()
        End Function

        ''' <summary>
        ''' Both actions raise the same property change, so the decorator binding updates when
        ''' loading starts and when it ends.
        ''' </summary>
        Private ReadOnly _showNonBlockingLoadingDecorator As New SimpleLambdaCountMonitor(
            Sub() OnPropertyChanged("ShowNonBlockingLoadingDecorator"),
            Sub() OnPropertyChanged("ShowNonBlockingLoadingDecorator"))
        ''' <summary>
        ''' Shown while loading and also whenever the view is not loaded.
        ''' OnBeginItemSourceLoadingData enters this monitor and OnEndItemSourceLoadingData leaves
        ''' it, so each begin must be followed by an end.
        ''' </summary>
        Public ReadOnly Property ShowNonBlockingLoadingDecorator As Boolean
            Get
                If ViewIsLoaded AndAlso (Not _showNonBlockingLoadingDecorator.IsSet) Then Return False
                Return True
            End Get
        End Property

        Public Function BeginShowNonBlockingLoadingDecorator() As IDisposable
            Return _showNonBlockingLoadingDecorator.EnterWithSafeDisposable()
        End Function
#End Region

#Region "Track Selection Changes"
        Private _notificationTimerCount As Integer
        Private _notificationTimerIsActive As Boolean
        Private ReadOnly _notificationTimerLock As New Object()

        ''' <summary>
        ''' Increments the counter and marks the timer inactive in one locked step, then returns
        ''' whether it was active before.
        ''' </summary>
        Private Function StopNotificationTimer() As Boolean
            SyncLock _notificationTimerLock
                _notificationTimerCount += 1
                Dim wasActive = _notificationTimerIsActive
                _notificationTimerIsActive = False
                Return wasActive
            End SyncLock
        End Function

        ''' <summary>
        ''' Reports whether a key that moves between rows or cells (arrows, page keys, Enter, Tab)
        ''' is held down right now.
        ''' </summary>
        Private Function IsNavigationKeyDown() As Boolean
            If Keyboard.IsKeyDown(Key.Up) OrElse Keyboard.IsKeyDown(Key.Down) OrElse Keyboard.IsKeyDown(Key.PageUp) _
                OrElse Keyboard.IsKeyDown(Key.PageDown) OrElse Keyboard.IsKeyDown(Key.Enter) OrElse Keyboard.IsKeyDown(Key.Tab) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Records a selection to apply later. The index is -1 for Nothing or for a not-loaded
        ''' placeholder row. The internal key lets RestoreSelection find the same record after a
        ''' reload. The current SuppressExternalNotifications state is captured so
        ''' ApplyPostponedSelectedItem can reproduce it. SelectedItemInternal is re-notified only
        ''' when the postponed row object actually changes.
        ''' </summary>
        Private Sub SetPostponedSelectedItem(item As Row)
            _postponedSelectedIndex = If(item Is Nothing OrElse ListPartHelper.IsNotLoadedRow(item), -1, ItemsSource.IndexOf(item))
            _postponedSelectedKey = GetInternalKeyFieldValue(item)
            _postponedSelectedItemSuppressExternalNotifications = SuppressExternalNotifications
            _postponedSelectedItemIsSet = True
            If Not Object.ReferenceEquals(_postponedSelectedItem, item) Then
                _postponedSelectedItem = item
                OnPropertyChanged("SelectedItemInternal")
            End If
        End Sub

        ''' <summary>
        ''' Pass True to clear the pending state without notifying SelectedItemInternal.
        ''' </summary>
        Private Sub ClearPostponedSelectedItem(Optional suppressOnPropertyChangedInternal As Boolean = False)
            _postponedSelectedItem = Nothing
            _postponedSelectedItemIsSet = False
            _postponedSelectedIndex = 0
            _postponedSelectedKey = Nothing
            _postponedSelectedItemSuppressExternalNotifications = False
            If Not suppressOnPropertyChangedInternal Then
                OnPropertyChanged("SelectedItemInternal")
            End If
        End Sub

        ''' <summary>
        ''' Applies the postponed row only when it is Nothing or a loaded row, and only while no
        ''' selection change or edit-data load is in progress; otherwise it stays pending for a
        ''' later call. A Using block on Nothing is allowed in Visual Basic and disposes nothing, so
        ''' the suppression scope exists only when the postponed state asked for it.
        ''' </summary>
        Private Sub ApplyPostponedSelectedItem()
            If _postponedSelectedItemIsSet Then
                If _postponedSelectedItem Is Nothing OrElse Not ListPartHelper.IsNotLoadedRow(_postponedSelectedItem) Then
                    If Not _isSelectionChanging AndAlso Not IsEditDataLoading Then
                        ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), ListPartHelper.ListLoggingType.SelectedItem, "Apply Postponed")
                        Using If(_postponedSelectedItemSuppressExternalNotifications, BeginSuppressExternalNotifications(), Nothing)
                            SetSelectedItemAsync(_postponedSelectedItem).VoidAwait()
                        End Using
                    End If
                End If
            End If
        End Sub


#End Region

#Region "Edit-Data"
        ''' <summary>
        ''' Copies the selected row's values into the four display fields of the column's data class
        ''' (Field1, Field2, Matchcode1, Matchcode2). canUpdate is False when edit data is not
        ''' loaded or the column has no data field, and True otherwise, even without a data class.
        ''' </summary>
        Public Sub FillColumDataField(column As ListColumnViewModel, ByRef canUpdate As Boolean)
            canUpdate = False
            If Not IsEditDataLoaded Then Return
            If column Is Nothing Then Return
            If column.DataField Is Nothing Then Return

            canUpdate = True
            If Not column.DataClassViewModel Is Nothing Then
                FillDataClassDisplayField(column.DataClassViewModel.Field1)
                FillDataClassDisplayField(column.DataClassViewModel.Field2)
                FillDataClassDisplayField(column.DataClassViewModel.Matchcode1)
                FillDataClassDisplayField(column.DataClassViewModel.Matchcode2)
            End If
        End Sub

        ''' <summary>
        ''' Pushes a grid cell edit into the edit view model. Data-class columns write their four
        ''' fields into the selected row, recording old values, and for a segment mirror them into
        ''' the parent data class of the edit part. Plain columns update the edit field only when
        ''' the value changed by string comparison, e.g. 5 and "5" count as equal, so nothing is
        ''' updated. Exceptions are logged.
        ''' </summary>
        Public Sub UpdateDataEditFields(column As ListColumnViewModel, oldValue As Object, newValue As Object, ByRef canUpdate As Boolean)
            Try
                canUpdate = False
                If Not IsEditDataLoaded Then Return
                If column Is Nothing Then Return
                If column.DataField Is Nothing Then Return

                If Not column.DataClassViewModel Is Nothing Then
                    canUpdate = True
                    ' For DataClass and DataClassSegment types, Field1 holds the class value
                    ' itself, so the new cell value goes there before the fields are copied into
                    ' the row.
                    If Not column.DataClassViewModel.Field1 Is Nothing AndAlso (column.DataField.DataType = Enumerations.DataTypeDataRecord.DataClass Or column.DataField.DataType = Enumerations.DataTypeDataRecord.DataClassSegment) Then
                        column.DataClassViewModel.Field1.ValueObject = newValue
                    End If

                    Dim oldValue1 As Object = Nothing
                    Dim oldValue2 As Object = Nothing
                    Dim oldValue3 As Object = Nothing
                    Dim oldValue4 As Object = Nothing

                    ' Each call returns the row's previous value for its field through the ByRef
                    ' argument. These old values then decide in UpdateDataClassField whether the
                    ' parent's field actually changed.
                    UpdateDataClassRowField(column.DataClassViewModel.Field1, oldValue1)
                    UpdateDataClassRowField(column.DataClassViewModel.Field2, oldValue2)
                    UpdateDataClassRowField(column.DataClassViewModel.Matchcode1, oldValue3)
                    UpdateDataClassRowField(column.DataClassViewModel.Matchcode2, oldValue4)

                    If Not _dataEditPartViewModel Is Nothing AndAlso Not _dataEditPartViewModel.DataFields Is Nothing Then
                        Dim dataClassSegmentViewModel As DataClassSegmentViewModel = TryCast(column.DataField, DataClassSegmentViewModel)
                        If Not dataClassSegmentViewModel Is Nothing Then
                            Dim dataClassViewModel As DataClassViewModel = Nothing
                            dataClassSegmentViewModel.RaiseGetParent(_dataEditPartViewModel.DataFields, dataClassViewModel)
                            If Not dataClassViewModel Is Nothing Then
                                UpdateDataClassField(column.DataClassViewModel.Field1, dataClassViewModel.Field1, oldValue1)
                                UpdateDataClassField(column.DataClassViewModel.Field2, dataClassViewModel.Field2, oldValue2)
                                UpdateDataClassField(column.DataClassViewModel.Matchcode1, dataClassViewModel.Matchcode1, oldValue3)
                                UpdateDataClassField(column.DataClassViewModel.Matchcode2, dataClassViewModel.Matchcode2, oldValue4)
                            End If
                        End If
                    End If
                Else
                    If ValueEquals(oldValue, newValue) Then Return
                    canUpdate = True
                    UpdateDataField(column.DataField, column.DataField.Name, column.DataField.DataType, oldValue, newValue)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Skips fields that are not part of the list metadata, since the selected row holds no
        ''' value under such a name.
        ''' </summary>
        Private Sub FillDataClassDisplayField(columnDataFieldViewModel As DataFieldViewModel)
            If (columnDataFieldViewModel Is Nothing) Then Return
            If (Me.SelectedItem Is Nothing) Then Return
            If (_metadata Is Nothing) Then Return

            If (_metadata.Fields.TryGetItem(columnDataFieldViewModel.Name) Is Nothing) Then Return

            columnDataFieldViewModel.ValueObject = SelectedItem(columnDataFieldViewModel.Name)

        End Sub

        ''' <summary>
        ''' Reads the previous row value into oldValue, snapshots the row, writes the field's
        ''' current value into the selected row and notifies listeners. oldValue stays untouched
        ''' when a guard returns early.
        ''' </summary>
        Private Sub UpdateDataClassRowField(columnDataFieldViewModel As DataFieldViewModel, ByRef oldValue As Object)
            If (columnDataFieldViewModel Is Nothing) Then Return
            If (Me.SelectedItem Is Nothing) Then Return
            If (_metadata Is Nothing) Then Return

            Dim listPartField As ListPartField = _metadata.Fields.TryGetItem(columnDataFieldViewModel.Name)
            If ((listPartField) Is Nothing) Then Return

            oldValue = SelectedItem(listPartField.Name)
            StoreOldValues(listPartField.Name, oldValue)

            SetDataToRow(listPartField.Name, listPartField.DataType, columnDataFieldViewModel.ValueObject, Me.SelectedItem)
            RaiseEvent EditDataFieldValueChanged(Me, New PropertyChangedEventArgs("Value"))

        End Sub

        ''' <summary>
        ''' Copies the source value into the target field unless it equals the old row value; the
        ''' comparison goes through ValueEquals, by string.
        ''' </summary>
        Private Sub UpdateDataClassField(sourceDataFieldViewModel As DataFieldViewModel, targetDataFieldViewModel As DataFieldViewModel, oldValue As Object)
            If (sourceDataFieldViewModel Is Nothing) OrElse (targetDataFieldViewModel Is Nothing) Then Return
            If (ValueEquals(sourceDataFieldViewModel.Value, oldValue)) Then Return

            UpdateDataField(targetDataFieldViewModel, targetDataFieldViewModel.Name, targetDataFieldViewModel.DataType, oldValue, sourceDataFieldViewModel.Value)
        End Sub

        ''' <summary>
        ''' The row snapshot is taken first, so a discard can return to the original values. Enum
        ''' and Bool fields take the string form of the value, e.g. an integer 2 becomes "2"; every
        ''' other type is assigned as an object.
        ''' </summary>
        Private Sub UpdateDataField(dataField As DataFieldViewModel, name As String, dataType As Enumerations.DataTypeDataRecord, oldValue As Object, newValue As Object)
            If (dataField Is Nothing) Then Return

            Me.StoreOldValues(name, oldValue)

            Select Case dataType
                Case Enumerations.DataTypeDataRecord.Enum, Enumerations.DataTypeDataRecord.Bool ' Sonderregel für Enums (die über integer modelliert werden)
                    If newValue Is Nothing Then
                        dataField.Value = Nothing
                    Else
                        dataField.Value = newValue.ToString()
                    End If
                Case Else
                    dataField.ValueObject = newValue
            End Select
        End Sub

        ''' <summary>
        ''' Nothing equals only Nothing; other values compare by ToString, so 1 and "1" are equal.
        ''' When ToString throws, the values count as equal, so callers skip the update.
        ''' </summary>
        Private Shared Function ValueEquals(value1 As Object, value2 As Object) As Boolean
            Try
                If (value1 Is Nothing And Not value2 Is Nothing) Then Return False
                If (Not value1 Is Nothing And value2 Is Nothing) Then Return False
                If (value1 Is Nothing And value2 Is Nothing) Then Return True
                Return (value1.ToString() = value2.ToString())
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Mirrors an edit-field change into the list. It acts only when edit data is loaded,
        ''' editing is allowed, the changed property is Value, and the edited record's keys resolve
        ''' to the selected row; changes for any other row are ignored. Field types must match once
        ''' reduced to simple types. Data-class segments update all four class fields in both
        ''' directions; other fields are snapshotted and written into the selected row.
        ''' </summary>
        Private Sub OnEditItemValueChanged(sender As Object, e As PropertyChangedEventArgs)
            Try
                If Not IsEditDataLoaded Then Return
                If Not IsEditingAllowed Then Return
                If Not String.Equals(e.PropertyName, "Value", StringComparison.InvariantCultureIgnoreCase) Then Return
                If (Me.SelectedItem Is Nothing) Then Return

                Dim dataField As DataFieldViewModel = TryCast(sender, DataFieldViewModel)
                If (dataField Is Nothing) Then Return

                Dim partViewModelBase = dataField.ParentViewModel
                ' A field without its own parent view model belongs to the data-edit part's view
                ' model.
                If partViewModelBase Is Nothing Then partViewModelBase = _dataEditPartViewModel
                If partViewModelBase Is Nothing Then Return
                If partViewModelBase.Model Is Nothing Then Return

                Dim keyValues = Me.GetRowKeyValuesFromDataRecord(partViewModelBase.Model)
                If keyValues Is Nothing Then Return
                ' With no mapped key fields the record cannot be matched to a row, so nothing is
                ' written.
                If keyValues.Count = 0 Then Return

                Dim dataRow = GetDataRow(keyValues)
                If dataRow Is Nothing Then Return
                If Not Object.ReferenceEquals(dataRow, Me.SelectedItem) Then Return

                Dim listField As ListPartField = _metadata.Fields.TryGetItem(dataField.Name)
                If (listField Is Nothing) Then Return

                ' Both types are reduced to simple types before comparing, so for example a string
                ' edit value is never written into a numeric list column.
                If Utilities.Conversion.DataTypeExtendedToSimple(listField.DataType) <> Utilities.Conversion.DataTypeDataRecordToSimple(dataField.DataType) Then Return

                Dim listColumn As ListColumnViewModel = Me.GetColumnVm(dataField.Name)
                Dim dataClassSet As Boolean = False

                If Not (listColumn Is Nothing) AndAlso Not (listColumn.DataClassViewModel Is Nothing) AndAlso Not (partViewModelBase.DataFields Is Nothing) Then
                    Dim dataClassSegmentViewModel As DataClassSegmentViewModel = TryCast(dataField, DataClassSegmentViewModel)
                    If (Not dataClassSegmentViewModel Is Nothing) Then
                        Dim dataClassViewModel As DataClassViewModel = Nothing
                        dataClassSegmentViewModel.RaiseGetParent(partViewModelBase.DataFields, dataClassViewModel)
                        If (Not dataClassViewModel Is Nothing) Then

                            Dim oldValue1 As Object = Nothing
                            Dim oldValue2 As Object = Nothing
                            Dim oldValue3 As Object = Nothing
                            Dim oldValue4 As Object = Nothing

                            UpdateDataClassRowField(dataClassViewModel.Field1, oldValue1)
                            UpdateDataClassRowField(dataClassViewModel.Field2, oldValue2)
                            UpdateDataClassRowField(dataClassViewModel.Matchcode1, oldValue3)
                            UpdateDataClassRowField(dataClassViewModel.Matchcode2, oldValue4)
                            UpdateDataClassField(dataClassViewModel.Field1, listColumn.DataClassViewModel.Field1, oldValue1)
                            UpdateDataClassField(dataClassViewModel.Field2, listColumn.DataClassViewModel.Field2, oldValue2)
                            UpdateDataClassField(dataClassViewModel.Matchcode1, listColumn.DataClassViewModel.Matchcode1, oldValue3)
                            UpdateDataClassField(dataClassViewModel.Matchcode2, listColumn.DataClassViewModel.Matchcode2, oldValue4)

                            dataClassSet = True

                        End If
                    End If

                End If

                If Not dataClassSet Then
                    ' Called without arguments, it snapshots the row's current values before
                    ' SetDataToRow overwrites the field.
                    StoreOldValues()
                    SetDataToRow(listField.Name, listField.DataType, dataField.ValueObject, Me.SelectedItem)
                End If

                RaiseEvent EditDataFieldValueChanged(Me, New PropertyChangedEventArgs("Value"))
            Catch ex2 As Exception
                TraceLog.Logger.LogError(ex2)
            End Try

        End Sub

        '''' <summary>
        '''' Setzt den Wert in der DataContainer-Zeile.
        '''' </summary>
        Private Sub SetDataToRow(fieldName As String, dataType As DataTypeExtended, value As Object, row As IDataContainer)
            ' When the row is the selected one, its current value is snapshotted first;
            ' StoreOldValues keeps only the first snapshot per row. Nothing clears the field. Enum
            ' and Bool values are parsed as integers, e.g. "3" stores 3, while a value that does
            ' not parse, such as "abc", leaves the field unchanged.
            If row Is Nothing Then Return

            If Object.ReferenceEquals(row, _selectedItem) Then StoreOldValues(fieldName, row(fieldName))

            If value Is Nothing Then
                row(fieldName) = Nothing
                Return
            End If
            Select Case dataType
                Case DataTypeExtended.Enum, DataTypeExtended.Bool ' Sonderregel für Enums Integer oder leer
                    Dim num As Integer
                    If Integer.TryParse(value.ToString(), num) Then
                        row(fieldName) = num
                    End If
                Case Else
                    row(fieldName) = value
            End Select
        End Sub

        '''' <summary>
        '''' Setzt den Wert in der DataContainer-Zeile.
        '''' </summary>
        '''' <param name="data"></param>
        Private Sub SetRowToData(row As IDataContainer, data As IDataContainer)
            ' Copies editable column values from a list row into a data container, which
            ' GetDrillDownParams uses as the new-row payload. Columns without a data field,
            ' read-only ones, those missing from the metadata and those whose simple types differ
            ' are skipped. Errors are logged.
            Try
                If Columns Is Nothing Then Return
                If data Is Nothing Then Return
                If (row Is Nothing) Then Return
                For Each c As ListColumnViewModel In Me.Columns
                    If (c.DataField Is Nothing) Then
                        Continue For
                    End If
                    If c.DataField.IsReadOnly Then
                        Continue For
                    End If
                    If c.IsReadOnly Then
                        Continue For
                    End If

                    Dim listField As ListPartField = Metadata.Fields.TryGetItem(c.Name)

                    If listField Is Nothing Then
                        Continue For
                    End If
                    If Utilities.Conversion.DataTypeExtendedToSimple(listField.DataType) <> Utilities.Conversion.DataTypeDataRecordToSimple(c.DataField.DataType) Then Continue For
                    SetRowToData(c.DataField.Name, c.DataField.DataType, row(c.Name), data)
                Next
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Setzt den Wert in der DataContainer-Zeile.
        ''' </summary>
        Private Shared Sub SetRowToData(fieldName As String, dataType As Enumerations.DataTypeDataRecord, value As Object, data As IDataContainer)
            ' Reverse of SetDataToRow's type rule: Enum and Bool values go out as strings, e.g. a
            ' row value 2 becomes "2"; Nothing clears the target field.
            If data Is Nothing Then Return

            If value Is Nothing Then
                data(fieldName) = Nothing
                Return
            End If
            Select Case dataType
                Case Enumerations.DataTypeDataRecord.Enum, Enumerations.DataTypeDataRecord.Bool        ' Sonderregel für Enums (die über integer modelliert werden)
                    data(fieldName) = value.ToString()
                Case Else
                    data(fieldName) = value
            End Select
        End Sub

        ''' <summary>
        ''' Counts SelectedItemsInternal only: zero rows give None, one gives SingleSelection and
        ''' more give MultiSelection.
        ''' </summary>
        Friend ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
            Get
                Try
                    If SelectedItemsInternal Is Nothing OrElse SelectedItemsInternal.Count = 0 Then
                        Return ContextMenuManager.SelectionUnit.None
                    ElseIf SelectedItemsInternal.Count = 1 Then
                        Return ContextMenuManager.SelectionUnit.SingleSelection
                    Else
                        Return ContextMenuManager.SelectionUnit.MultiSelection
                    End If
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                    Return ContextMenuManager.SelectionUnit.None
                End Try
            End Get
        End Property


        ''' <summary>
        ''' Snapshots every column of the selected row, once per row key. Later calls for the same
        ''' row keep the first snapshot, so a discard returns to the values from before the first
        ''' edit. When name matches a column, oldValue replaces that column's entry, for callers
        ''' whose row may already hold the new value.
        ''' </summary>
        Private Sub StoreOldValues(Optional name As String = Nothing, Optional oldValue As Object = Nothing)
            Try
                If Not (Me.SelectedItem Is Nothing) Then

                    Dim key = Me.GetRowTempKeyString(Me.SelectedItem)
                    If Not _oldRows.ContainsKey(key) Then
                        Dim oldValues = New Dictionary(Of String, Object)
                        For Each col As ListColumnViewModel In Me.Columns
                            If Not String.IsNullOrEmpty(name) AndAlso String.Equals(name, col.Name) Then
                                oldValues.Add(col.Name, oldValue)
                            Else
                                oldValues.Add(col.Name, Me.SelectedItem(col.Name))
                            End If
                        Next
                        _oldRows.Add(key, oldValues)
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Writes back only the values that differ and then drops the snapshot, so a second discard
        ''' without new edits changes nothing.
        ''' </summary>
        Private Sub RestoreOldValues(row As IDataContainer)
            Try
                If (row Is Nothing) Then Return

                Dim key = Me.GetRowTempKeyString(row)
                If _oldRows.ContainsKey(key) Then
                    Dim oldValues = _oldRows(key)
                    For Each col As ListColumnViewModel In Columns
                        If Not oldValues.ContainsKey(col.Name) Then Continue For
                        If Not ValueEquals(row(col.Name), oldValues(col.Name)) Then row(col.Name) = oldValues(col.Name)
                    Next
                    _oldRows.Remove(key)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Drops a snapshot without restoring it; OnEditDataUpdate and OnEditDataInsert call this
        ''' once the values are taken over.
        ''' </summary>
        Private Sub RemoveOldValues(row As IDataContainer)
            Try
                If (row Is Nothing) Then Return
                _oldRows.Remove(GetRowTempKeyString(row))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Joins the mapped key fields' values with "|||", and Nothing contributes an empty part.
        ''' For key fields A and B holding 5 and Nothing, the key is "5|||". With no mapped key
        ''' fields the key is the empty string.
        ''' </summary>
        Private Function GetRowTempKeyString(row As IDataContainer) As String
            Dim key As String = String.Empty
            Try
                For Each d In _mappedDataSourceKeyFields
                    If key.Length > 0 Then key &= "|||"
                    If (Not row(d) Is Nothing) Then key &= row(d).ToString()
                Next
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return key
        End Function

        ''' <summary>
        ''' Reads the data source setting "KeyFieldName" followed by the index, e.g. index 2 reads
        ''' "KeyFieldName2", and appends its value when not empty. An empty value adds nothing, so
        ''' later keys move forward in the list.
        ''' </summary>
        Private Sub MapDataSourceKeyFields(index As Integer)
            Try
                If (Not Metadata Is Nothing AndAlso Not Metadata.DataSource Is Nothing) Then
                    Dim keyFieldValue As String = Metadata.DataSource.GetValue(Of String)("KeyFieldName" & index)
                    If Not String.IsNullOrEmpty(keyFieldValue) Then _mappedDataSourceKeyFields.Add(keyFieldValue)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Maps the edit part's key parameters to list key fields by position before searching.
        ''' </summary>
        Private Function GetDataRow(recordKeyParameters As NamedParameters) As Row
            Try
                If (recordKeyParameters Is Nothing) Then Return Nothing
                If (recordKeyParameters.Count = 0) Then Return Nothing
                Return GetDataRow(GetRowKeyValuesFromNamedParameters(recordKeyParameters))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The selected row is checked first, so the common case avoids searching the items source;
        ''' otherwise the source is searched by key values.
        ''' </summary>
        Private Function GetDataRow(rowKeyValues As Dictionary(Of String, Object)) As Row
            Try
                Dim r As Row = Nothing

                If (Not Me.SelectedItem Is Nothing) AndAlso (ListPartHelper.VerifyRowByKeyValues(rowKeyValues, Me.SelectedItem)) Then
                    r = Me.SelectedItem
                End If

                If (r Is Nothing) Then
                    r = Me.ItemsSource.FindRowByKeyValues(rowKeyValues)
                End If

                Return r
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Pairs parameter i with mapped key field i; parameters beyond the mapped fields are
        ''' dropped, e.g. three parameters and two key fields give two entries.
        ''' </summary>
        Private Function GetRowKeyValuesFromNamedParameters(recordKeyParameters As NamedParameters) As Dictionary(Of String, Object)
            Dim rowKeyValues = New Dictionary(Of String, Object)
            For i As Integer = 0 To recordKeyParameters.Count - 1
                If (i < _mappedDataSourceKeyFields.Count) Then rowKeyValues.Add(_mappedDataSourceKeyFields(i), recordKeyParameters(i).Value)
            Next
            Return rowKeyValues
        End Function

        ''' <summary>
        ''' One entry per mapped key field, read from the record under the same name; with no mapped
        ''' fields the dictionary is empty.
        ''' </summary>
        Private Function GetRowKeyValuesFromDataRecord(data As DataContainer) As Dictionary(Of String, Object)
            Dim rowKeyValues = New Dictionary(Of String, Object)
            For i As Integer = 0 To _mappedDataSourceKeyFields.Count - 1
                rowKeyValues.Add(_mappedDataSourceKeyFields(i), data(_mappedDataSourceKeyFields(i)))
            Next
            Return rowKeyValues
        End Function

        ''' <summary>
        ''' Resolves the row by key values and copies the record into it, reading values under the
        ''' edit data field names.
        ''' </summary>
        Private Sub UpdateSelectedItem(data As DataContainer, rowKeyValues As Dictionary(Of String, Object))
            Try
                If Columns Is Nothing Then Return
                If (data Is Nothing) Then Return

                Dim dataRow = Me.GetDataRow(rowKeyValues)
                If (dataRow Is Nothing) Then Return

                Me.UpdateSelectedItem(data, dataRow, True)

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub


        ''' <summary>
        ''' Setzt den Wert in der DataContainer-Zeile.
        ''' </summary>
        Private Sub UpdateSelectedItem(data As DataContainer, row As IDataContainer, isRecord As Boolean)
            ' With isRecord True, each value is read from data under the column's edit data field
            ' name, and columns with no data field, read-only ones and type mismatches are
            ' skipped. With False, values are read under the column name for every metadata
            ' column. Values are always written under the list field name.
            Try
                If Columns Is Nothing Then Return
                If (data Is Nothing) Then Return
                If (row Is Nothing) Then Return

                For Each c As ListColumnViewModel In Columns
                    Dim keyOrDataFieldName = c.Name
                    Dim listField As ListPartField = Metadata.Fields.TryGetItem(c.Name)
                    If (listField Is Nothing) Then Continue For

                    If isRecord Then
                        If (c.DataField Is Nothing) Then Continue For
                        If (c.DataField.IsReadOnly) Then Continue For
                        If (Utilities.Conversion.DataTypeExtendedToSimple(listField.DataType) <> Utilities.Conversion.DataTypeDataRecordToSimple(c.DataField.DataType)) Then Continue For
                        keyOrDataFieldName = c.DataField.Name
                    End If

                    SetDataToRow(listField.Name, listField.DataType, data(keyOrDataFieldName), row)
                Next
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub


        ''' <summary>
        ''' Restores the snapshot of the row that matches the edit part's keys, undoing list changes
        ''' that were mirrored from an abandoned edit.
        ''' </summary>
        Public Sub DiscardSelectedItem(data As DataContainer, primKeySegments As NamedParameters)
            Try
                If Not HasDataEditParent Then Return
                If (primKeySegments Is Nothing) Then Return

                TraceLog.Logger.LogInformation("ListPartViewModel DiscardSelectedItem")

                Dim dataRow = Me.GetDataRow(primKeySegments)
                If (dataRow Is Nothing) Then Return

                Me.RestoreOldValues(dataRow)

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Rebuilds the column view models. Snapshots and key mappings are reset first, since they
        ''' depend on the edit part. Columns are created in metadata Position order and bound to the
        ''' edit view model's data field of the same name. A value-change handler is attached only
        ''' when the simple types match, the same rule OnEditItemValueChanged checks. Enum,
        ''' EnumExtended and Bool fields get combobox entries from their index infos,
        ''' data-referenced fields from the reference. Columns is notified even after an error.
        ''' </summary>
        Private Sub InitColumns(cancellationToken As CancellationToken)
            Try
                If Not _presenter Is Nothing Then

                    _oldRows.Clear()
                    _mappedDataSourceKeyFields.Clear()
                    If Not _dataEditPart Is Nothing Then
                        Me.MapDataSourceKeyFields(_dataEditPart.PrimaryKey1)
                        Me.MapDataSourceKeyFields(_dataEditPart.PrimaryKey2)
                        Me.MapDataSourceKeyFields(_dataEditPart.PrimaryKey3)
                    End If


                    Me.Columns.Clear()

                    If Not (Me._metadata Is Nothing) Then

                        ' Alle Spalten hinzufügen

                        Dim listFields = From field In _metadata.Fields
                            Order By field.Position

                        For Each field In listFields
                            cancellationToken.ThrowIfCancellationRequested()
                            If (field Is Nothing) Then Continue For

                            Dim dataEditPartField As DataPartField = Nothing
                            If (Not _dataEditPart Is Nothing) Then
                                dataEditPartField = CType(_dataEditPart.Fields, DataEditPartFields).TryGetItem(field.Name)
                            End If

                            Dim columnViewModel As New ListColumnViewModel(_presenter, field, _metadata, Me.IsEditingAllowed, dataEditPartField, _dataEditPart, _dataEditPartViewModel)

                            If Not _dataEditPartViewModel Is Nothing AndAlso Not _dataEditPartViewModel.DataFields Is Nothing AndAlso Not dataEditPartField Is Nothing Then
                                If _dataEditPartViewModel.DataFields.ContainsKey(dataEditPartField.Name) Then
                                    columnViewModel.DataField = _dataEditPartViewModel.DataFields(dataEditPartField.Name)
                                    If Utilities.Conversion.DataTypeExtendedToSimple(field.DataType) = Utilities.Conversion.DataTypeDataRecordToSimple(dataEditPartField.DataType) Then
                                        AddHandler columnViewModel.DataField.DataFieldValueChanged, AddressOf OnEditItemValueChanged
                                    End If
                                End If
                            End If

                            If {DataTypeExtended.Enum, DataTypeExtended.EnumExtended, DataTypeExtended.Bool}.Contains(field.DataType) Then
                                columnViewModel.ComboboxEntries = DataFieldComboboxHelper.GetIndexedInfos(field, _presenter.Host)
                            ElseIf Not field.DataReference Is Nothing Then
                                ' Setzt nur, wenn auch eine Datenreferenzierung vorliegt.
                                columnViewModel.ComboboxEntries = _presenter.GetDataFromDataReference(field, "", Nothing)
                            End If
                            Me.Columns.Add(columnViewModel)
                        Next

                    End If

                    If Not _dataEditPartViewModel Is Nothing Then
                        ' Dispose detaches these two handlers again.
                        AddHandler _dataEditPartViewModel.DataCreate, AddressOf OnEditDataCreate
                        AddHandler _dataEditPartViewModel.DataChanged, AddressOf OnEditDataChanged
                    End If


                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Me.OnPropertyChanged("Columns")
        End Sub

        ''' <summary>
        ''' Points the part's base service at a fresh collection view over the items source, with
        ''' the selected key as current, then passes the row's drill-down parameters to the
        ''' presenter. The Finally clause resets IsEditDataLoading unless the notification
        ''' completed. Early returns for a Nothing item or presenter also reset it, because
        ''' hasException is still True there.
        ''' </summary>
        Private Sub NotifyItemSelectionChanged(item As Row)
            Dim hasException As Boolean = True
            Try
                If (item Is Nothing) Then Return
                If (Me._presenter Is Nothing) Then Return

                Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
                If Not baseService Is Nothing Then
                    baseService.SetSource(New System.Windows.Data.CollectionView(CType(Me.ItemsSource, System.Collections.IEnumerable)))
                    baseService.SetCurrentKey(item)
                End If

                _presenter.NotifyItemSelected(GetDrillDownParams(item))
                hasException = False

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                ' Konsistenter Zustand                                            
                If hasException Then Me.IsEditDataLoading = False
            End Try
        End Sub

        ''' <summary>
        ''' Grid selection handler: recomputes keys and indexes from SelectedItemsInternal and
        ''' notifies unless notifications are suppressed.
        ''' </summary>
        Public Sub OnSelectionChanged(sender As Object, e As GridSelectionChangedEventArgs)
            UpdateIndexes()
            If Not SuppressExternalNotifications Then RaiseEvent SelectedItemsChanged(Me, New EventArgs(Of List(Of Row))(Me.SelectedItems))
        End Sub

        ''' <summary>
        ''' Key of the single selected row that RestoreSelection searches for after a reload.
        ''' </summary>
        Private _selectedKey As KeyFieldValues
        ''' <summary>
        ''' Keys of all selected rows, recomputed by UpdateIndexes, snapshotted at load begin and
        ''' used by RestoreSelection.
        ''' </summary>
        Private _selectedKeys As List(Of KeyFieldValues)

        ''' <summary>
        ''' Pending selection state, written by SetPostponedSelectedItem and read by
        ''' SelectedItemInternal, ApplyPostponedSelectedItem and RestoreSelection.
        ''' </summary>
        Private _postponedSelectedItem As Row
        Private _postponedSelectedItemIsSet As Boolean
        Private _postponedSelectedKey As KeyFieldValues
        Private _postponedSelectedIndex As Integer
        Private _postponedSelectedItemSuppressExternalNotifications As Boolean

        ''' <summary>
        ''' Keys are recomputed first, so a later reload can find the rows again. Index collection
        ''' skips rows missing from the items source, where IndexOf is below 0, and skips
        ''' duplicates.
        ''' </summary>
        Private Sub UpdateIndexes()
            ' Update (evaluate) _selectedKeys
            _selectedKeys = GetKeyFieldValues()

            Me._selectedIndexes.Clear()
            Dim resultIndex As Integer
            If (Not _selectedItems Is Nothing) Then
                For Each r As Row In _selectedItems
                    resultIndex = Me.ItemsSource.IndexOf(r)
                    If resultIndex >= 0 And Not Me._selectedIndexes.Contains(resultIndex) Then
                        Me._selectedIndexes.Add(resultIndex)

                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Brings the list in line with the edit part when the view loads. In Create state a new
        ''' row is prepared as for DataCreate, but only when editing is allowed. In Edit state the
        ''' row matching the edit model's keys is selected, if it exists.
        ''' </summary>
        Private Sub OnEditDataInit()
            Try
                If Not HasDataEditParent Then Return
                If _dataEditPartViewModel Is Nothing Then Return

                Select Case _dataEditPartViewModel.State
                    Case DialogState.Create
                        If Not IsEditingAllowed Then Return
                        OnEditDataCreate(_dataEditPartViewModel, New EventArgs())
                    Case DialogState.Edit
                        Dim keyValues = GetRowKeyValuesFromDataRecord(_dataEditPartViewModel.Model)
                        If keyValues IsNot Nothing Then
                            Dim dataRow = GetDataRow(keyValues)
                            If dataRow IsNot Nothing Then
                                SetSelectedItemAsync(dataRow).VoidAwait()
                            End If
                        End If
                End Select
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Removes the selected row from the items source after clearing the selection; with
        ''' nothing selected, the whole list is reloaded instead.
        ''' </summary>
        Public Sub OnEditDataDelete()
            Try
                If Not HasDataEditParent Then Return

                TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataDelete")

                Dim item As Row = SelectedItem
                If item IsNot Nothing Then
                    RemoveSelection()
                    ItemsSource.Remove(item)
                    Return
                End If

                RefreshData()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub


        ''' <summary>
        ''' Returns an empty list when nothing is selected. When SelectedItemsInternal is empty,
        ''' SelectedItem supplies a single key; otherwise each row in SelectedItemsInternal
        ''' contributes one key.
        ''' </summary>
        Friend Function GetKeyFieldValues() As List(Of KeyFieldValues)
            Dim isSingleSelection As Boolean
            Dim result As New List(Of KeyFieldValues)()
            Try
                If SelectedItemsInternal Is Nothing OrElse SelectedItemsInternal.Count = 0 Then
                    isSingleSelection = True
                End If

                If SelectedItem Is Nothing And isSingleSelection Then
                    Return result
                End If

                If (isSingleSelection) Then
                    If SelectedItem Is Nothing Then Return result
                    result.Add(GetDataSourceKeyFieldValue(SelectedItem))
                Else
                    result = GetKeyFieldValues(SelectedItemsInternal)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Nothing in gives Nothing out. Not-loaded rows yield Nothing entries, since
        ''' GetKeyFieldValue returns Nothing for them.
        ''' </summary>
        Friend Function GetKeyFieldValues(rows As IEnumerable(Of Row)) As List(Of KeyFieldValues)
            If rows Is Nothing Then Return Nothing
            Dim result As New List(Of KeyFieldValues)
            If rows.Count = 0 Then Return result
            Try
                result.AddRange(rows.Select(Function(row) GetDataSourceKeyFieldValue(row)))
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return result
        End Function


        ''' <summary>
        ''' Erzeugt Key für die Datenquelle
        ''' </summary>
        ''' <param name="row"></param>
        Friend Function GetDataSourceKeyFieldValue(row As DataContainer) As KeyFieldValues
            ' Data-source key only; a row without any configured key field in the metadata gets an
            ' empty key.
            Return GetKeyFieldValue(row, False)
        End Function

        ''' <summary>
        ''' Erzeugt Key für die Datenquelle
        ''' </summary>
        ''' <param name="row"></param>
        Friend Function GetInternalKeyFieldValue(row As DataContainer) As KeyFieldValues
            ' Falls back to a row hash in slot 9 when no data-source key exists, so the row can
            ' still be recognized, as SetPostponedSelectedItem needs.
            Return GetKeyFieldValue(row, True)
        End Function

        ''' <summary>
        ''' Data-source key fields 1 to 9 fill slots 0 to 8, each value converted to the field's
        ''' type and then formatted, so equal values from different sources produce equal keys. Key
        ''' fields missing from the list metadata leave their slot empty.
        ''' </summary>
        Private Function GetKeyFieldValue(row As DataContainer, forceGetKey As Boolean) As KeyFieldValues
            If row Is Nothing OrElse ListPartHelper.IsNotLoadedRow(row) Then Return Nothing

            Dim keys = New KeyFieldValues()
            For i As Integer = 0 To 8
                Dim f As ListPartField = Me.Metadata.Fields.TryGetItem(Me.Metadata.DataSource.GetKeyFieldValue(i + 1))
                If f Is Nothing Then Continue For
                keys(i) = New KeyFieldValue(f.DataType, Utilities.Formatting.Format(Utilities.Conversion.Convert(row(f.Name), f.DataType, True), f.DataType, False))
            Next

            ' Falls kein Key ermittelt wurde, einen temporärer Hash-Key auf Index '9' erzeugen
            If (forceGetKey And Not keys.HasItems) Then
                keys(9) = New KeyFieldValue(DataTypeExtended.None,
                                                    row.CastAs(Of Row)().GetRowStringHash())
            End If

            Return keys
        End Function

        ''' <summary>
        ''' Metadata-level macro properties are handled first. Anything else goes to the shared
        ''' handler, with GetSetProperty as the callback for list-level properties.
        ''' </summary>
        Public Sub NavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer)

            If Metadata Is Nothing Then Return
            If ItemsSourceInternal Is Nothing Then Return
            If Columns Is Nothing Then Return
            If args Is Nothing Then Return

            If NavigationPartMacroCallbackHandler.HandleMetadata(args, Metadata, Metadata.Fields) Then Return
            NavigationPartMacroCallbackHandler.Handle(AddressOf GetSetProperty, Columns, ItemsSourceInternal, IsMultiselect, SelectedItemsInternal, SelectedItem, args, index)
        End Sub

        Public Sub NavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
            If (Not Me.SelectionViewModel Is Nothing) Then Me.SelectionViewModel.DataFields.RaiseMacroCallback(args, macroFieldname)
        End Sub

        ''' <summary>
        ''' Names are compared in lower case, so "Visible" and "VISIBLE" match the same case.
        ''' Unknown names return Nothing. "currentlevel" can only be read: -1 with no selected row,
        ''' 1 otherwise.
        ''' </summary>
        Private Function GetSetProperty(isSet As Boolean, propertyName As String, value As Object) As Object
            If String.IsNullOrEmpty(propertyName) Then Return Nothing
            propertyName = propertyName.ToLower()

            If (isSet) Then

                Select Case propertyName
                    Case "enabled"
                        Me.IsEnabled = CType(value, Boolean)
                    Case "visible"
                        Me.IsVisible = CType(value, Boolean)
                    Case "currentlevel" ' Wird noch nicht gesetzt

                End Select

                Return Nothing
            End If

            Select Case propertyName
                Case "enabled"
                    Return Me.IsEnabled
                Case "visible"
                    Return Me.IsVisible
                Case "currentlevel"
                    Return If(Me.SelectedItem Is Nothing, -1, 1)
            End Select

            Return Nothing

        End Function


        ''' <summary>
        ''' Command entry point; parameters that are not a Row are ignored.
        ''' </summary>
        Private Sub ExecuteDefaultAction(obj As Object)
            Dim datarow As Row = TryCast(obj, Row)
            If Not datarow Is Nothing Then ExecuteDefaultAction(datarow)
        End Sub

        ''' <summary>
        ''' A presenter handler that accepts the selected row takes precedence. Otherwise the
        ''' function set's default function runs when PartHelper reports that its context menu item
        ''' would be enabled for the current selection; a usage counter for that function is
        ''' increased first.
        ''' </summary>
        Private Sub ExecuteDefaultAction(row As Row)
            If row Is Nothing Then Throw New ArgumentNullException("row")
            Dim handled As Boolean = False
            AcceptSelectedRow(handled)
            If Not handled AndAlso Not _presenter Is Nothing AndAlso Not _presenter.AppFunctionManager Is Nothing AndAlso Not Me.Metadata Is Nothing AndAlso Not Me.Metadata.FunctionSet Is Nothing Then
                Dim appFunction = _presenter.AppFunctionManager.GetDefaultApplicationFunction(Me.Metadata.FunctionSet.Functions)
                If Not IsNothing(appFunction) Then
                    Dim userAllowed = False
                    Dim toolTip = String.Empty
                    If PartHelper.ShouldEnableContextMenuItem(Me.Metadata.Fields, Me.Metadata.FunctionSet.Functions, appFunction, Me.GetKeyFields(), SelectedItemsInternal, Me.SelectionState, Enumerations.PartType.List, Me.Metadata.FunctionSetActivationList, userAllowed, toolTip, False) Then
                        _presenter.Host.CreateOrIncreaseSaipCounter(
                            $"ControlCenter: {appFunction.FunctionSetKeyValue}: {appFunction.Name}"
                        )
                        Me.ExecuteFunction(appFunction)
                    End If
                End If
            End If
        End Sub

        Public Sub ExecuteFunction(func As [Function])
            RaiseEvent ExecuteFunctionRequested(Me, New EventArgs(Of [Function])(func))
        End Sub

        ''' <summary>
        ''' Always returns nine entries: position i-1 holds key field i's name, or an empty string
        ''' when that field is not in the list metadata.
        ''' </summary>
        Private Function GetKeyFields() As List(Of String)
            Dim result As New List(Of String)

            For index As Integer = 1 To 9
                Dim keyField As String = String.Empty
                Dim dataEditPartField As FieldElement = Me.Metadata.Fields.TryGetItem(Me.Metadata.DataSource.GetKeyFieldValue(index))
                If Not IsNothing(dataEditPartField) Then
                    keyField = dataEditPartField.Name
                End If
                result.Add(keyField)
            Next

            Return result
        End Function

        ''' <summary>
        ''' Removes a row prepared by OnEditDataCreate that OnEditDataInsert never took over.
        ''' </summary>
        Public Sub RemoveNewRow()
            If Not HasDataEditParent Then Return

            Dim item As Row = NewRow

            If item Is Nothing Then Return

            NewRow = Nothing
            ItemsSource.Remove(item)
        End Sub

        ''' <summary>
        ''' Only a single selected row can be accepted; with none or several, handled stays False.
        ''' </summary>
        Private Sub AcceptSelectedRow(ByRef handled As Boolean)
            handled = False
            If Not _presenter Is Nothing AndAlso SelectedItems.Count = 1 Then
                _presenter.RaiseAcceptSelectedRow(SelectedItem, handled)
            End If
        End Sub

        ''' <summary>
        ''' -1 when nothing is selected; RestoreSelection resets it to that value.
        ''' </summary>
        Private _selectedIndex As Integer
        ''' <summary>
        ''' Indexes of the selected rows in the items source, rebuilt by UpdateIndexes.
        ''' </summary>
        Private ReadOnly _selectedIndexes As List(Of Integer)


        ''' <summary>
        ''' Snapshots the selected keys before the items source replaces its rows, so
        ''' OnItemSourceDataLoaded can restore them. The decorator monitor entered here is left in
        ''' OnEndItemSourceLoadingData.
        ''' </summary>
        Private Sub OnBeginItemSourceLoadingData(ByVal sender As Object, ByVal eventargs As EventArgs)
            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            _showNonBlockingLoadingDecorator.EnterUnsafe()
            _selectedIKeysToBeRestored = _selectedKeys
        End Sub

        ''' <summary>
        ''' Snapshot taken at load begin and read once the data is loaded.
        ''' </summary>
        Private _selectedIKeysToBeRestored As List(Of KeyFieldValues) = Nothing
        ''' <summary>
        ''' Keys that SelectItem requested while their row was missing take priority and are
        ''' consumed once. Otherwise a non-empty snapshot from load begin replaces _selectedKeys,
        ''' and RestoreSelection maps the keys back to the new row objects.
        ''' </summary>
        Private Sub OnItemSourceDataLoaded(sender As Object, eventargs As EventArgs(Of DataQueryResult))
            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            If Not _shouldSelectKeys Is Nothing Then
                SelectItem(_shouldSelectKeys, True)
                _shouldSelectKeys = Nothing
            Else
                If Not _selectedIKeysToBeRestored Is Nothing AndAlso _selectedIKeysToBeRestored.Count > 0 Then _selectedKeys = _selectedIKeysToBeRestored
                RestoreSelection()
            End If

            HasMoreData = (Me.IsClientModeList AndAlso eventargs.Value.HasMoreData)
            RaiseEvent DataLoaded(Me, eventargs)

        End Sub

        ''' <summary>
        ''' A total line refresh is requested only for client-mode lists.
        ''' </summary>
        Private Sub OnEndItemSourceLoadingData(sender As Object, e As EventArgs)
            _showNonBlockingLoadingDecorator.Dispose()
            If Not Me.IsServerModeList Then RaiseEvent NeedsRefreshTotalLine(Me, EventArgs.Empty)
            ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
        End Sub

        Private Sub OnItemSourceExceptionOccured(sender As Object, eventargs As EventArgs(Of Exception))
            RaiseEvent ExceptionOccured(Me, eventargs)
        End Sub

        ''' <summary>
        ''' Returns the field's simple type and each selected row's value formatted as text. With no
        ''' selection it logs and returns Nothing; a field missing from the metadata, or any
        ''' failure, throws with a message that names the field and the part.
        ''' </summary>
        Friend Function GetFieldValueInfos(fieldName As String) As Tuple(Of Enumerations.DataTypeSimple, IEnumerable(Of String))

            If (Me.SelectedItems Is Nothing OrElse Me.SelectedItems.Count = 0) Then
                TraceLog.Logger.LogError("ListPartViewModel.GetFieldValueInfos: Es sind keine Zeilen selektiert.")
                Return Nothing
            End If

            Dim errorMessage As String = String.Format(
                Globalization.CultureInfo.CurrentCulture,
                My.Resources.ErrorFieldForContextMenuNotInPart,
                fieldName, Me.Metadata.Name)

            Try

                Dim f As ListPartField = Me.Metadata.Fields.TryGetItem(fieldName)
                If (Not IsNothing(f)) Then
                    Dim dataTypeSimple = Utilities.Conversion.DataTypeExtendedToSimple(f.DataType)
                    Dim result As List(Of String) = (
                        From row As Row In Me.SelectedItems
                        Select Utilities.Formatting.Format(row(fieldName), dataTypeSimple, True)
                    ).ToList()
                    Return New Tuple(Of Enumerations.DataTypeSimple, IEnumerable(Of String))(dataTypeSimple, result.ToArray())
                Else
                    Throw New Exception(errorMessage)
                End If
            Catch ex As Exception
                Throw New Exception(errorMessage, ex)
            End Try

        End Function

        ''' <summary>
        ''' Raises the event 'NeedsRefresh'
        ''' </summary>
        Public Sub RaiseNeedsRefreshEvent()
            RaiseEvent NeedsRefresh(Me, New EventArgs())
        End Sub


        ''' <summary>
        ''' The default reload keeps the current selection even if its row disappears, and loads
        ''' asynchronously.
        ''' </summary>
        Public Sub RefreshData()
            RefreshData(False, True)
        End Sub

        ''' <summary>
        ''' The next RestoreSelection reads and resets this flag; True clears a selection whose row
        ''' is gone after the reload.
        ''' </summary>
        Public Sub RefreshData(removeSelIfSelItemNotFound As Boolean, useAsync As Boolean)
            _removeSelectionIfSelectedItemNotFound = removeSelIfSelItemNotFound

            If useAsync Then
                ItemsSourceInternal.RefreshAsync()
            Else
                ItemsSourceInternal.PreloadData()
            End If
        End Sub

#Region "Enable/Disable Columns"

        ''' <summary>
        ''' Decides whether a field is requested from the data source. Everything is requested while
        ''' editing is allowed, and key fields always are. A "_TrafficLightValueField" suffix is
        ''' stripped to find the owning column, e.g. "Status_TrafficLightValueField" follows column
        ''' "Status". Fields of hidden columns are skipped; fields without a column are requested.
        ''' </summary>
        Public Function UseColumnForGetData(field As FieldElement) As Boolean
            If field Is Nothing Then Return False
            If String.IsNullOrEmpty(field.Name) Then Return False
            If IsEditingAllowed Then Return True
            Dim positionPieFieldname As String = field.Name
            If positionPieFieldname.EndsWith("_TrafficLightValueField") Then positionPieFieldname = positionPieFieldname.Replace("_TrafficLightValueField", String.Empty)

            ' KeyFields dürfen immer verwendet werden!
            For t = 1 To 9
                If String.Equals(field.Name, GetKeyFieldName(t), StringComparison.InvariantCultureIgnoreCase) Then Return True
            Next

            Dim columnViewModel As ListColumnViewModel = Me.GetColumnVm(positionPieFieldname)
            If ((Not columnViewModel Is Nothing AndAlso Not columnViewModel.IsVisible)) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Valid indexes are 1 to 9; others log an error and return an empty string, as do a
        ''' missing data source or data source key.
        ''' </summary>
        Friend Function GetKeyFieldName(index As Integer) As String
            If (Metadata Is Nothing) Then Return String.Empty
            If (Metadata.DataSource Is Nothing) Then Return String.Empty
            If (String.IsNullOrEmpty(Metadata.DataSource.KeyValue)) Then Return String.Empty

            If index < 1 Or index > 9 Then
                TraceLog.Logger.LogError(String.Format(Globalization.CultureInfo.CurrentCulture, "Der Index für die KeyFields der Datenquelle '{0}' befindet sich ausserhalb des Bereiches 1 bis 9.", Metadata.DataSource.KeyValue))
            Else
                Return Metadata.DataSource.GetKeyFieldValue(index)
            End If

            Return String.Empty
        End Function

#End Region

        ''' <summary>
        ''' Keys of a row that SelectItem could not find yet; the next DataLoaded selects that row
        ''' and clears this field.
        ''' </summary>
        Private _shouldSelectKeys As Dictionary(Of String, Object)
        ''' <summary>
        ''' Nothing clears the selection and returns False. Otherwise the record's mapped key values
        ''' locate the row.
        ''' </summary>
        Public Function SelectItem(data As DataContainer, silent As Boolean) As Boolean

            Try
                TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataSelect")
                If data Is Nothing Then
                    Me.RemoveSelection()
                    Return False
                End If


                Dim keys = Me.GetRowKeyValuesFromDataRecord(data)
                Return SelectItem(keys, silent)

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False

        End Function

        ''' <summary>
        ''' Values arrive as text keyed by field name; each is converted to its list field's type,
        ''' and unknown names are skipped. This selection is always silent.
        ''' </summary>
        Public Function SelectItem(values As Dictionary(Of String, String)) As Boolean

            Try

                If (values Is Nothing) Then
                    Return False
                End If

                If (Metadata Is Nothing) Then
                    Return False
                End If

                If (Metadata.Fields Is Nothing) Then
                    Return False
                End If

                Dim data = New Dictionary(Of String, Object)()
                For Each value In values
                    Dim listPartField As ListPartField = (Me.Metadata.Fields.TryGetItem(value.Key))
                    If (listPartField Is Nothing) Then
                        Continue For
                    End If
                    data.Add(listPartField.Name, Utilities.Conversion.Convert(value.Value, listPartField.DataType, False))
                Next

                Return Me.SelectItem(data, True)

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            Return False

        End Function

        ''' <summary>
        ''' Returns True when the row is found: it is selected, inside a suppression scope when
        ''' silent, and the view is asked to scroll to it. When it is not found, the keys are kept
        ''' for the next data load and the current selection is cleared.
        ''' </summary>
        Private Function SelectItem(keys As Dictionary(Of String, Object), silent As Boolean) As Boolean
            Try
                If keys IsNot Nothing Then
                    Dim dataRow = GetDataRow(keys)

                    If dataRow IsNot Nothing Then
                        Dim suppressExternalNotification = If(silent, BeginSuppressExternalNotifications(), Nothing)
                        Using suppressExternalNotificationScope = suppressExternalNotification
                            SetSelectedItemAsync(dataRow).VoidAwait()
                        End Using
                        RaiseEvent NeedsRefreshScrollPosition(Me, New EventArgs(Of Row)(dataRow))
                        Return True
                    End If

                    _shouldSelectKeys = keys
                    RemoveSelection()

                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Verarbeiten der Daten: Neuen Datensatz in die Liste hinzufügen
        ''' </summary>
        ''' <param name="data"></param>
        ''' <returns></returns>
        Public Function OnEditDataInsert(data As DataContainer, search As Boolean, persist As Boolean) As Row
            ' The whole insert runs with external notifications suppressed. A prepared NewRow from
            ' OnEditDataCreate is already in the list, so it is refilled and its snapshot dropped.
            ' Otherwise a fresh row in Added state is filled from data by column name, inserted at
            ' index 0 and selected. NewRow is cleared in both cases.
            Using RaiseEventLock As IDisposable = BeginSuppressExternalNotifications()
                Try
                    If Not HasDataEditParent Then Return Nothing
                    If (data Is Nothing) Then Return Nothing
                    If (Metadata Is Nothing) Then Return Nothing
                    If (Metadata.Fields Is Nothing) Then Return Nothing

                    TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataInsert")

                    Dim dataRow As Row
                    If NewRow Is Nothing Then
                        dataRow = New Row()
                        dataRow.State = DataContainerState.Added
                    Else
                        dataRow = NewRow
                        RemoveOldValues(dataRow)
                    End If

                    For Each c As ListColumnViewModel In Me.Columns
                        Dim listField As ListPartField = Me.Metadata.Fields.TryGetItem(c.Name)

                        If (listField Is Nothing) Then Continue For

                        Me.SetDataToRow(listField.Name, listField.DataType, data(c.Name), dataRow)
                    Next


                    ' Ein neuer Datensatz: Hinzufügen
                    If (NewRow Is Nothing) Then
                        ItemsSource.Insert(0, dataRow)
                        SetSelectedItemAsync(dataRow).VoidAwait()
                    End If
                    NewRow = Nothing
                    Me.OnPropertyChanged("OnEditDataInsert")
                    Return dataRow

                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                    Return Nothing
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Returns True whenever the edit part edits only existing data, even when the list is
        ''' empty, and callers then skip preparing a new row. With rows present, the first one is
        ''' selected and made current.
        ''' </summary>
        Private Function SelectEditOnlyExistingData() As Boolean
            If _dataEditPartViewModel IsNot Nothing AndAlso _dataEditPartViewModel.Metadata IsNot Nothing AndAlso _dataEditPartViewModel.Metadata.EditOnlyExistingData Then
                If Me.ItemsSource IsNot Nothing AndAlso Me.ItemsSource.Count > 0 Then
                    ' Selektiert die erste row
                    SetSelectedItemAsync(Me.ItemsSource(0)).VoidAwait()
                    Me.CurrentItem = Me.ItemsSource(0)
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Prepares a new row when the edit part creates a record. For Create usage the model is
        ''' built fresh; otherwise the sender's model supplies the values. Values are read by edit
        ''' field name and written under the list field name. A row is inserted at index 0 only on
        ''' first creation, and a repeated create refills the same NewRow. The Finally clause marks
        ''' edit data as loaded even after early returns or errors.
        ''' </summary>
        Private Sub OnEditDataCreate(sender As Object, e As EventArgs)
            Using RaiseEventLock As IDisposable = BeginSuppressExternalNotifications()
                Try
                    If SelectEditOnlyExistingData() Then Return

                    Me.RemoveSelection()

                    If Not Me.IsEditingAllowed Then Return

                    Dim buildNewModelException As Boolean
                    Dim data As New DataContainer()
                    Dim dataEditPartViewModel = TryCast(sender, DataEditPartViewModel)
                    If (dataEditPartViewModel Is Nothing) Then Return
                    If (dataEditPartViewModel.Model Is Nothing) Then Return

                    TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataCreate")
                    If Not _dataEditPartViewModel Is Nothing AndAlso Not _dataEditPartViewModel.Metadata Is Nothing Then
                        If (_dataEditPartViewModel.Metadata.Usage = Enumerations.DataEditUsageEnum.Create) Then
                            _dataEditPartViewModel.DataFields.BuildNewModel(data, False, buildNewModelException)
                        Else
                            data = dataEditPartViewModel.Model
                        End If
                    End If

                    Dim newlyAdded As Boolean = False
                    If (Me.NewRow Is Nothing) Then
                        Me.NewRow = New Row()
                        Me.NewRow.State = DataContainerState.Added
                        newlyAdded = True
                    End If

                    For Each c As ListColumnViewModel In Columns
                        If IsNothing(c.DataField) Then Continue For

                        Dim listField As ListPartField = Metadata.Fields.TryGetItem(c.Name)

                        If (listField Is Nothing) Then Continue For

                        Me.SetDataToRow(listField.Name, listField.DataType, data(c.DataField.Name), Me.NewRow)
                    Next

                    If (newlyAdded) Then
                        ItemsSource.Insert(0, Me.NewRow)
                    End If
                    SetSelectedItemAsync(Me.NewRow).VoidAwait()
                    Me.CurrentItem = Me.NewRow
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                Finally
                    Me.IsEditDataLoaded = True
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Applies a saved record to its row. The snapshot is dropped first, so a later discard
        ''' cannot revert the saved values. Values are read by column name.
        ''' </summary>
        Public Sub OnEditDataUpdate(data As DataContainer, primKeySegments As NamedParameters)
            Try
                If Not HasDataEditParent Then Return
                If (data Is Nothing) Then Return

                Dim dataRow = GetDataRow(primKeySegments)
                If (dataRow Is Nothing) Then Return

                TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataUpdate")
                RemoveOldValues(dataRow)
                UpdateSelectedItem(data, dataRow, False)


            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Refreshes the row that matches the edit model after a model change. A date picker sender
        ''' first writes its value into the model under its original name, so the row picks it up.
        ''' Edit data is marked loaded in every case, including errors.
        ''' </summary>
        Private Sub OnEditDataChanged(sender As Object, e As EventArgs)
            Dim partViewModelBase As PartViewModelBase = _dataEditPartViewModel

            Try

                If Not IsEditingAllowed Then Return

                If partViewModelBase Is Nothing Then partViewModelBase = TryCast(sender, DataEditPartViewModel)

                If (partViewModelBase Is Nothing) Then Return
                If (partViewModelBase.Model Is Nothing) Then Return

                TraceLog.Logger.LogVerbose("ListPartViewModel OnEditDataChanged")

                Dim keyValues = Me.GetRowKeyValuesFromDataRecord(partViewModelBase.Model)
                If keyValues IsNot Nothing Then
                    Dim dataRow = Me.GetDataRow(keyValues)
                    If (Not dataRow Is Nothing) Then
                        Dim columnDataFieldViewModel = TryCast(sender, DataFieldDatePickerViewModel)
                        If Not columnDataFieldViewModel Is Nothing Then
                            partViewModelBase.Model(columnDataFieldViewModel.NameOriginal) = columnDataFieldViewModel.ValueObject
                        End If
                        UpdateSelectedItem(partViewModelBase.Model, keyValues)
                    End If
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                Me.IsEditDataLoaded = True
            End Try
        End Sub

        ''' <summary>
        ''' Marks edit data as loaded without touching any row; this also ends IsEditDataLoading and
        ''' applies a postponed selection.
        ''' </summary>
        Public Sub EditDataLoadedWithoutChanges()
            Me.IsEditDataLoaded = True
        End Sub

        ''' <summary>
        ''' Returns Nothing for a Nothing row and for not-loaded rows, which have no key. Key slots
        ''' 0 to 8 become drill-down keys 1 to 9. For the uncommitted NewRow, its editable values
        ''' are attached as a separate container.
        ''' </summary>
        Private Function GetDrillDownParams(row As DataContainer) As DrilldownParameter
            Dim result As DrilldownParameter = Nothing
            If row Is Nothing Then
                Return result
            End If
            Dim dataSourceKeys As KeyFieldValues = GetDataSourceKeyFieldValue(row)
            If dataSourceKeys Is Nothing Then
                Return result
            End If
            result = New DrilldownParameter()
            result.CallerId = Metadata.ConfigurationId

            With result
                If Not dataSourceKeys Is Nothing Then
                    For keyIndex As Integer = 1 To 9
                        Dim key = dataSourceKeys(keyIndex - 1)
                        If key IsNot Nothing Then
                            .Keys.Set(keyIndex, key.Value, key.DataType)
                        End If
                    Next
                End If

                If Not NewRow Is Nothing AndAlso Object.ReferenceEquals(row, NewRow) Then
                    Dim newRowContainer As DataContainer = New DataContainer()
                    SetRowToData(row, newRowContainer)
                    .NewRow = newRowContainer
                End If
            End With

            Return result
        End Function

        ''' <summary>
        ''' Clears the selected rows, SelectedItem and CurrentItem; errors are logged.
        ''' </summary>
        Public Sub RemoveSelection()
            Try
                Me.SelectedItemsInternal.Clear()
                SetSelectedItemAsync(Nothing).VoidAwait()
                Me.CurrentItem = Nothing
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private _removeSelectionIfSelectedItemNotFound As Boolean

        ''' <summary>
        ''' A reload replaces the row objects, so the selection is found again by key: first the
        ''' single selected row, then a postponed row, then the multi-selection. A missing row keeps
        ''' the old object unless RefreshData asked for removal. NeedsRefreshSelection is raised
        ''' only when rows of the multi-selection were found. Everything runs with notifications
        ''' suppressed, and the removal flag is reset at the end.
        ''' </summary>
        Private Sub RestoreSelection()
            Using RaiseEventLock As IDisposable = BeginSuppressExternalNotifications()
                If (Not Me._selectedKey Is Nothing) AndAlso (Me._selectedKey.Count > 0) Then
                    Dim dataRow = Me.ItemsSource.FindRowByKeyValues(Me._selectedKey)
                    If Not dataRow Is Nothing Then
                        _selectedItem = dataRow
                    ElseIf _removeSelectionIfSelectedItemNotFound Then
                        _selectedItem = Nothing
                        _selectedIndex = -1
                        _selectedKey = Nothing
                    End If
                End If

                ' A postponed selection is remapped the same way, so applying it later uses the
                ' new row object.
                If _postponedSelectedItemIsSet AndAlso (Not Me._postponedSelectedKey Is Nothing) AndAlso (Me._postponedSelectedKey.Count > 0) Then
                    Dim dataRow = Me.ItemsSource.FindRowByKeyValues(Me._postponedSelectedKey)
                    If Not dataRow Is Nothing Then
                        _postponedSelectedItem = dataRow
                    ElseIf _removeSelectionIfSelectedItemNotFound Then
                        _postponedSelectedItem = Nothing
                        _postponedSelectedIndex = -1
                        _postponedSelectedKey = Nothing
                        _postponedSelectedItemSuppressExternalNotifications = False
                    End If
                End If

                If (Not Me._selectedKeys Is Nothing) AndAlso (Me._selectedKeys.Count > 0) Then

                    ' Nothing entries are filtered out before the selection is rebuilt.
                    Dim rows = (From r In Me.ItemsSource.FindRowsByKeyValues(Me._selectedKeys) Where Not (r Is Nothing)).ToList()

                    If (rows.Count > 0) Then
                        Me.SelectedItemsInternal.Clear()
                        For Each row In rows
                            If Not SelectedItemsInternal.Contains(row) Then SelectedItemsInternal.Add(row)
                        Next
                        RaiseEvent NeedsRefreshSelection(Me, EventArgs.Empty)
                    End If

                End If

                _removeSelectionIfSelectedItemNotFound = False
            End Using
        End Sub

        ''' <summary>
        ''' Combines the metadata's ad hoc filters into one criteria with And, e.g. filters on A and
        ''' B give A And B. Data-referenced fields are filtered as strings, and columns needing the
        ''' string-reference fix get the "sru_" prefix. A field marked ControlDeactivated gets a
        ''' read-only filter cell. Unknown field names are logged and skipped. Any resulting filter
        ''' forces the auto filter row to be visible.
        ''' </summary>
        Private Sub ApplyOpenFilter()
            _filterCriteria = Nothing
            If _metadata.AdHocFilters Is Nothing Then Return

            For Each fieldFilter As FieldFilter In _metadata.AdHocFilters
                Dim listField As ListPartField = _metadata.Fields.TryGetItem(fieldFilter.FieldName)
                If Not listField Is Nothing Then
                    If listField.AdHocFilter.ControlDeactivated Then
                        DisableAutoRowFilterColumn(fieldFilter.FieldName)
                    End If
                    Dim filterDataType As DataTypeExtended = If(Not listField.DataReference Is Nothing, DataTypeExtended.String, listField.DataType)
                    Dim columnPrefix As String = If(IsFixForStringRefencesInLightweightFilterNeeded(fieldFilter.FieldName), "sru_", "")
                    Dim criteria As CriteriaOperator = FilterHelper.GetDevExpressCriteriaFromFieldFilter(fieldFilter, filterDataType, columnPrefix)
                    If _filterCriteria Is Nothing Then
                        _filterCriteria = criteria
                    Else
                        _filterCriteria = _filterCriteria And criteria
                    End If
                Else
                    TraceLog.Logger.LogError("ApplayOpenFilter: Das Feld mit dem Namen '{0}' konnte nicht gefunden werden", fieldFilter.FieldName)
                End If
            Next

            If Not _filterCriteria Is Nothing Then
                ForceShowAutoFilterRow()
            End If
        End Sub

        Private _filterCriteria As DevExpress.Data.Filtering.CriteriaOperator

        ''' <summary>
        ''' Case-insensitive lookup by column name; returns Nothing when no column matches.
        ''' </summary>
        Private Function GetColumnVm(fieldname As String) As ListColumnViewModel
            Return Columns.FirstOrDefault(Function(c) String.Equals(c.Name, fieldname, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>
        ''' Ermittelt, ob für datenreferenzierte String-Felder die Suchbedingung angepasst werden muss.
        ''' </summary>
        ''' <param name="fieldname"></param>
        ''' <returns></returns>

        Private Function IsFixForStringRefencesInLightweightFilterNeeded(fieldname As String) As Boolean


            ' A data-referenced edit field needs the fix only when the edit part is absent or
            ' read-only and the field yields a string. Without a data-referenced edit field, a
            ' data-referenced display field needs it when its type is String.
            Dim columnViewModel = Me.GetColumnVm(fieldname)
            If columnViewModel Is Nothing Then Return False
            If Not columnViewModel.EditField Is Nothing AndAlso Not columnViewModel.EditField.DataReference Is Nothing Then
                ' Datenreferenziert
                ' 1. Fall: Not EditPartDataEidtMode
                ' 2. Fall: EditPartDataEidtMode zulässt
                If columnViewModel.EditPart Is Nothing OrElse columnViewModel.EditPart.NavigationPartEditMode = ListPartEditMode.ReadOnly Then
                    ' Fall 1: Satz kann nicht überschrieben werden. Fix notwendig, falls die Datenreferenz ein String-Feld ausgibt.
                    Return columnViewModel.EditField.DataTypeSimple = DataTypeSimple.String
                End If
            Else
                If Not columnViewModel.DisplayField Is Nothing AndAlso Not columnViewModel.DisplayField.DataReference Is Nothing Then
                    ' Fix notwendig, falls die Datenreferenz ein String-Feld ausgibt.
                    Return columnViewModel.DisplayField.DataType = DataTypeExtended.String
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Called by ApplyOpenFilter only when an open filter exists.
        ''' </summary>
        Private Sub ForceShowAutoFilterRow()
            ' Einschalten
            Me.IsAutoFilterRowVisible = True
            ' Dekativeren der automatischen Setzung
            Me.IgnoreAutoFilterVisibilityFromConfig = True
        End Sub

        ''' <summary>
        ''' Set by ForceShowAutoFilterRow once an open filter has been applied.
        ''' </summary>
        Public Property IgnoreAutoFilterVisibilityFromConfig As Boolean

        ''' <summary>
        ''' A missing column is ignored.
        ''' </summary>
        Private Sub DisableAutoRowFilterColumn(columnName As String)
            Dim columnViewModel As ListColumnViewModel = Me.GetColumnVm(columnName)
            If Not columnViewModel Is Nothing Then
                columnViewModel.AutoFilterRowIsReadOnly = True
            End If
        End Sub

#Region "Summary Computation"

        ''' <summary>
        ''' The list's data request for the given fetch factor and page size. A given search result
        ''' travels along as FilteredData, which the export then uses instead of a new query. The
        ''' request is also stored at the part's BasePartService, where the export reads it.
        ''' </summary>
        Public Function CreateRequestParam(fetchFactor As Integer, data As DataQueryResult, pageSize As Integer, cancellationToken As CancellationToken) As AppConfigRequest
            ' UseColumnForGetData serves as the column selector, so key fields and visible columns
            ' are requested.
            Dim request = PartHelper.BuildRequestParams(_metadata, fetchFactor, _presenter.GetMasterDetailParameters(), _metadata.DataSourceFullName, _workIn.IgnoreHighResourcesFlag, _workIn.DdParams, _metadata.DataSource, False, AddressOf UseColumnForGetData)
            request.ExtendedPaging = pageSize
            request.FilteredData = data
            PartHelper.SetRequestParamsToBasePartService(request, _presenter.ServiceGuid)
            Return request
        End Function

        Public Function UpdateRequestParams(data As DataQueryResult) As AppConfigRequest
            ' The client source is preferred; with neither set, the result is Nothing.
            Dim theDataSource = If(CType(_itemsSourceClient, ListPartItemsSourceBase), CType(_itemsSourceServer, ListPartItemsSourceBase))
            If (theDataSource Is Nothing) Then
                Return Nothing
            Else
                Return theDataSource.GetRequestParams(data)
            End If
        End Function

        ''' <summary>
        ''' Handlers add field and summary pairs to the list; a failing handler is logged and
        ''' whatever was added so far is returned.
        ''' </summary>
        Public Function DoQueryTotalSummaries() As List(Of Tuple(Of String, ListPartSummaryType))
            Dim summaries = New List(Of Tuple(Of String, ListPartSummaryType))()
            Dim totalSummaries As New EventArgs(Of List(Of Tuple(Of String, ListPartSummaryType)))(summaries)
            Try
                RaiseEvent QueryTotalSummaries(Me, totalSummaries)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return totalSummaries.Value
        End Function

        ''' <summary>
        ''' Server-mode lists count the items source directly. Client-mode lists ask the view
        ''' through QueryRecordCount and get 0 when no handler sets a value.
        ''' </summary>
        Public Function GetRecordCount() As Integer
            Dim recordCount As New EventArgs(Of Integer)(0)
            Try
                If Me.IsServerModeList AndAlso Not Me.ItemsSource Is Nothing Then Return ItemsSource.Count
                RaiseEvent QueryRecordCount(Me, recordCount)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
            Return recordCount.Value
        End Function
#End Region

    End Class
End Namespace
