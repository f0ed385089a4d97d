' Presents the rows of a list part as a bindable collection and loads those rows from the
' real-time data core. Concrete subclasses own the row storage through the abstract Count, Item,
' Insert, RemoveAt, Clear, GetEnumerator and OnDataRecived members. The non-generic IList,
' ICollection and lookup members here are all built on those abstract members. A refresh takes a
' fresh cancellation token, builds request parameters on the synchronization context, and fetches
' data on the calling thread. It then applies the result back on the synchronization context and
' raises DataLoaded. The Calc helpers turn loaded rows into per-field summary values, using the
' field's DataTypeExtended from the list part definition.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Serialization
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace PartControls.List.View


    ''' <summary>
    ''' Base for list-part data sources. It acts as the binding object for the list view, as a typed
    ''' list whose columns come from the list part fields, and as the load and refresh driver.
    ''' Subclasses decide how rows are stored and how a received DataQueryResult is merged into
    ''' them.
    ''' </summary>
    Friend MustInherit Class ListPartItemsSourceBase
        Inherits ViewModelBase
        Implements IList(Of Row), IListPartData, IList, ITypedList


        ''' <summary>
        ''' IsLoadingData reads this monitor's IsSet. The monitor is built with callbacks that raise
        ''' BeginLoadingData and EndLoadingData, and SetLoadingDataCounter enters it for the
        ''' duration of a load.
        ''' </summary>
        Private ReadOnly _isLoadingMonitor As New SimpleLambdaCountMonitor(Sub() RaiseEvent BeginLoadingData(Me, EventArgs.Empty),
                                                                           Sub() RaiseEvent EndLoadingData(Me, EventArgs.Empty))
        Private ReadOnly _workIn As PartControlBase.WorkerIn
        Private ReadOnly _service As BasePartService
        Private ReadOnly _listpart As ListPart
        Private ReadOnly _serviceGuid As Guid
        Private ReadOnly _appContext As ApplicationContext
        Private ReadOnly _dataEditPart As DataEditPart
        Private ReadOnly _partControl As IPartControl
        Private ReadOnly _viewModel As ListPartViewModel
        Private ReadOnly _synchronizationContext As SynchronizationContext

        ''' <summary>
        ''' Token source of the refresh currently in flight. Starting a new refresh cancels it, and
        ''' only the refresh that created it may clear it again. All access goes through _lockObj.
        ''' </summary>
        Private _refreshCancellationTokenSource As CancellationTokenSource
        Private ReadOnly _lockObj As New Object()

        ''' <summary>
        ''' _hasDataLoaded becomes True after the first successful load. _hasMoreData mirrors the
        ''' HasMoreData flag of the last received result.
        ''' </summary>
        Private _hasDataLoaded, _hasMoreData As Boolean
        Private _totalLine As Row
        ''' <summary>
        ''' Backing fields for FetchFactor and PageSize. After each successful load,
        ''' StoreActualFetchParams writes the fetch factor actually used into _FetchFactor.
        ''' </summary>
        Private _FetchFactor, _PageSize As Integer

        Public Event BeginLoadingData As EventHandler Implements IListPartData.BeginLoadingData
        Public Event EndLoadingData As EventHandler Implements IListPartData.EndLoadingData
        Public Event DataLoaded As DataQueryLoadedHandler Implements IListPartData.DataLoaded
        Public Event ExceptionOccured As ExceptionOccuredHandler Implements IListPartData.ExceptionOccured


        Public MustOverride ReadOnly Property Count As Integer Implements ICollection(Of Row).Count, ICollection.Count

        Default Public MustOverride Property Item(index As Integer) As Row Implements IList(Of Row).Item

        Public MustOverride Sub Insert(index As Integer, row As Row) Implements IList(Of Row).Insert

        Public MustOverride Sub RemoveAt(index As Integer) Implements IList(Of Row).RemoveAt, IList.RemoveAt

        Public MustOverride Sub Clear() Implements ICollection(Of Row).Clear, IList.Clear


        ''' <summary>
        ''' Starts at 1 in the constructor. The public GetRequestParams overload uses it when
        ''' building a request, and RefreshInternal overwrites it with the fetch factor of the last
        ''' applied load.
        ''' </summary>
        Public Property FetchFactor As Integer
            Get
                Return _FetchFactor
            End Get
            Set(value As Integer)
                _FetchFactor = value
            End Set
        End Property

        ''' <summary>
        ''' Number of rows which will be calculated get during one request
        ''' Fetch_factor take effect after this number will be readed
        ''' </summary>
        ''' <value>The size of the page.</value>
        Public Property PageSize As Integer
            Get
                Return _PageSize
            End Get
            Set(value As Integer)
                _PageSize = value
            End Set
        End Property


        Public ReadOnly Property ViewModel As ListPartViewModel
            Get
                Return _viewModel
            End Get
        End Property

        Public ReadOnly Property SynchronizationContext As SynchronizationContext
            Get
                Return _synchronizationContext
            End Get
        End Property


        ''' <summary>
        ''' The source itself is the object handed to data binding; subclasses may return something
        ''' else.
        ''' </summary>
        Public Overridable ReadOnly Property DataBindingObject As Object Implements IListPartData.DataBindingObject
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property IsLoadingData As Boolean Implements IListPartData.IsLoadingData
            Get
                Return _isLoadingMonitor.IsSet
            End Get
        End Property

        Public ReadOnly Property TotalLine As Row Implements IListPartData.TotalLine
            Get
                Return _totalLine
            End Get
        End Property

        Public ReadOnly Property HasDataLoaded As Boolean Implements IListPartData.HasDataLoaded
            Get
                Return _hasDataLoaded
            End Get
        End Property

        ''' <summary>
        ''' Derived from the subclass's Count, so a NewRow inserted at position 0 after loading also
        ''' counts as data.
        ''' </summary>
        Public ReadOnly Property HasData As Boolean Implements IListPartData.HasData
            Get
                Return Count > 0
            End Get
        End Property


        Public ReadOnly Property HasMoreData As Boolean Implements IListPartData.HasMoreData
            Get
                Return _hasMoreData
            End Get
        End Property


        ''' <summary>
        ''' All dependencies except dataEditPart must be non-null. dataEditPart may be Nothing, in
        ''' which case the list reports itself read-only. The part service is looked up by
        ''' serviceGuid, and the constructor fails with ArgumentException when the lookup returns
        ''' Nothing.
        ''' </summary>
        Protected Sub New(workIn As PartControlBase.WorkerIn,
                          serviceGuid As Guid,
                          pageSizeIn As Integer,
                          appContext As ApplicationContext,
                          listPart As ListPart,
                          partControl As IPartControl,
                          viewModel As ListPartViewModel,
                          dataEditPart As DataEditPart,
                          synchronizationContext As SynchronizationContext)

            If workIn Is Nothing Then
                Throw New ArgumentNullException("workIn")
            End If

            If appContext Is Nothing Then
                Throw New ArgumentNullException("appContext")
            End If

            If listPart Is Nothing Then
                Throw New ArgumentNullException("listPart")
            End If

            If partControl Is Nothing Then
                Throw New ArgumentNullException("partControl")
            End If

            If viewModel Is Nothing Then
                Throw New ArgumentNullException("viewModel")
            End If

            If synchronizationContext Is Nothing Then
                Throw New ArgumentNullException("synchronizationContext")
            End If

            _workIn = workIn
            _appContext = appContext
            _listpart = listPart
            _partControl = partControl
            _viewModel = viewModel
            ' dataEditPart is deliberately not checked for Nothing, because IsReadOnly is derived
            ' from it.
            _dataEditPart = dataEditPart

            'http://msdn.microsoft.com/en-us/library/164hk5sz(v=vs.110).aspx
            _synchronizationContext = If(synchronizationContext, System.Threading.SynchronizationContext.Current)

            _serviceGuid = serviceGuid
            ' Resolved once here and kept for the lifetime of the source. An unknown guid stops
            ' construction below.
            _service = ServiceManager.Current.GetService(Of BasePartService)(serviceGuid)

            If _service Is Nothing Then
                Throw New ArgumentException(String.Format("Failed to get BasePartService '{0}'.", serviceGuid), "serviceGuid")
            End If

            ' Set through the properties. FetchFactor 1 is also the value every refresh path
            ' passes in; PageSize 0 lets the first paged load set it (see RefreshInternal).
            Me.FetchFactor = 1
            Me.PageSize = pageSizeIn
        End Sub

        ''' <summary>
        ''' Editing is possible only when a DataEditPart was supplied to the constructor.
        ''' </summary>
        Public Overridable ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of Row).IsReadOnly, IList.IsReadOnly
            Get
                Return _dataEditPart Is Nothing
            End Get
        End Property


        Public ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return False
            End Get
        End Property


        Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return Me
            End Get
        End Property


        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Non-generic indexer used by binding code. Reads go straight to the typed indexer.
        ''' </summary>
        Private Property IList_Item(index As Integer) As Object Implements IList.Item
            Get
                Return Me(index)
            End Get
            Set(value As Object)

                ' Assigning anything that is not a Row is silently ignored, so the list is left
                ' unchanged.
                Dim realvalue = TryCast(value, Row)
                If realvalue Is Nothing Then Exit Property
                Me(index) = realvalue
            End Set
        End Property

        ''' <summary>
        ''' Appending is an Insert at position Count, so subclasses handle adding only in Insert.
        ''' </summary>
        Public Overridable Sub Add(row As Row) Implements ICollection(Of Row).Add
            Insert(Count, row)
        End Sub

        ''' <summary>
        ''' Non-generic Add follows the IList contract. It returns -1 and adds nothing for non-Row
        ''' values; otherwise it returns the new last index, e.g. 5 after inserting into a list of 5
        ''' rows.
        ''' </summary>
        Private Function IList_Add(value As Object) As Integer Implements IList.Add
            Dim realvalue = TryCast(value, Row)
            If realvalue Is Nothing Then
                Return -1
            End If
            Insert(Count, realvalue)
            Return Count - 1
        End Function

        Private Sub IList_Insert(index As Integer, value As Object) Implements IList.Insert
            Dim realvalue = TryCast(value, Row)
            If realvalue Is Nothing Then
                Return
            End If
            Insert(index, realvalue)
        End Sub


        ''' <summary>
        ''' Removal uses IndexOf, so it can also remove a row that merely IsCreatedFrom the given
        ''' row, not only that exact instance.
        ''' </summary>
        Public Function Remove(row As Row) As Boolean Implements ICollection(Of Row).Remove
            Dim index = IndexOf(row)
            If index >= 0 Then
                RemoveAt(index)
                Return True
            End If
            Return False
        End Function

        Private Sub IList_Remove(value As Object) Implements IList.Remove
            Dim realvalue = TryCast(value, Row)
            If realvalue Is Nothing Then Return
            Remove(realvalue)
        End Sub

        Public Function Contains(row As Row) As Boolean Implements ICollection(Of Row).Contains
            Return IndexOf(row) >= 0
        End Function

        Private Function IList_Contains(value As Object) As Boolean Implements IList.Contains
            Return Contains(TryCast(value, Row))
        End Function

        ''' <summary>
        ''' Linear scan over the subclass enumerator. A position matches when it holds the same
        ''' instance or a row whose IsCreatedFrom returns True for the argument. The first match
        ''' wins, and -1 means no match.
        ''' </summary>
        Public Overridable Function IndexOf(row As Row) As Integer Implements IList(Of Row).IndexOf
            Dim index = 0
            For Each trow In CType(Me, IEnumerable(Of Row))
                ' The reference check comes first, so a Nothing argument can still match a Nothing
                ' entry. Nothing entries are never asked IsCreatedFrom.
                If Object.ReferenceEquals(trow, row) OrElse (trow IsNot Nothing AndAlso trow.IsCreatedFrom(row)) Then
                    Return index
                End If

                index += 1
            Next

            Return -1
        End Function

        Private Function IList_IndexOf(value As Object) As Integer Implements IList.IndexOf
            Return IndexOf(TryCast(value, Row))
        End Function


        ''' <summary>
        ''' Writes rows in enumeration order starting at arrayIndex, with no bounds check of its
        ''' own. For example, with 3 rows and arrayIndex 2, slots 2, 3 and 4 are filled.
        ''' Array.SetValue throws if the array is too short.
        ''' </summary>
        Public Sub CopyTo(array() As Row, arrayIndex As Int32) Implements ICollection(Of Row).CopyTo
            Dim index = 0
            For Each row In CType(Me, IEnumerable(Of Row))
                array.SetValue(row, arrayIndex + index)
                index += 1
            Next
        End Sub

        ''' <summary>
        ''' Same copy loop for an untyped array, which is what ICollection.CopyTo delegates to.
        ''' SetValue throws if the array's element type cannot hold a Row.
        ''' </summary>
        Public Sub IList_CopyTo(array As Array, arrayIndex As Int32)
            Dim index = 0
            For Each row In CType(Me, IEnumerable(Of Row))
                array.SetValue(row, arrayIndex + index)
                index += 1
            Next
        End Sub

        Private Sub System_Collections_ICollection_CopyTo(array As Array, arrayIndex As Int32) Implements ICollection.CopyTo
            IList_CopyTo(array, arrayIndex)
        End Sub

        Private Function System_Collections_IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public MustOverride Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator


        ''' <summary>
        ''' The typed list has no name, whatever accessors are passed.
        ''' </summary>
        Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return String.Empty
        End Function

        ''' <summary>
        ''' Column descriptors for binding are generated from the list part's field definitions, not
        ''' from the Row instances. The columns therefore exist even before any data has loaded.
        ''' </summary>
        Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Return ListPartHelper.GeneratePropertyDescriptorCollection(_listpart.Fields)
        End Function


        ''' <summary>
        ''' Convenience overload that discards the found position.
        ''' </summary>
        Public Function FindRowByKeyValues(keyValues As KeyFieldValues) As Row Implements IListPartData.FindRowByKeyValues
            Dim index As Integer
            Return FindRowByKeyValues(keyValues, index)
        End Function

        ''' <summary>
        ''' Finds the first row whose internal key, as computed by the view model, equals keyValues.
        ''' index is -1 on entry and stays -1 on a miss. Nothing or an empty key set returns Nothing
        ''' without scanning.
        ''' </summary>
        Public Overridable Function FindRowByKeyValues(keyValues As KeyFieldValues, ByRef index As Integer) As Row Implements IListPartData.FindRowByKeyValues
            index = -1
            If keyValues Is Nothing OrElse Not keyValues.HasItems Then Return Nothing
            Dim indexInternal = -1

            ' indexInternal is advanced before any Continue For, so rows without an internal key
            ' still count. The reported index therefore matches the row's position in the list.
            For Each row In Me
                indexInternal += 1

                Dim internalKeyValues = Me.ViewModel.GetInternalKeyFieldValue(row)
                If internalKeyValues Is Nothing Then Continue For

                If internalKeyValues.Equals(keyValues) Then
                    index = indexInternal
                    Return row
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' Dictionary-based variant that returns the first row ListPartHelper.VerifyRowByKeyValues
        ''' accepts, or Nothing when none matches or keyValues is Nothing.
        ''' </summary>
        Public Overridable Function FindRowByKeyValues(keyValues As System.Collections.Generic.IDictionary(Of String, Object)) As Row Implements IListPartData.FindRowByKeyValues
            If keyValues Is Nothing Then
                Return Nothing
            End If


            For Each row In Me

                If ListPartHelper.VerifyRowByKeyValues(keyValues, row) Then
                    Return row
                End If

            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Im Fehlerfalle wird ein leere IEnumeration returnt
        ''' </summary>
        ''' <param name="keyValuesList"></param>
        ''' <returns></returns>
        Public Overridable Function FindRowsByKeyValues(keyValuesList As IEnumerable(Of KeyFieldValues)) As System.Collections.Generic.IEnumerable(Of Row) Implements IListPartData.FindRowsByKeyValues
            ' Always returns a list, which is empty when keyValuesList is Nothing or nothing
            ' matches. Rows appear in list order, each at most once.
            Dim rowList As New List(Of Row)

            If keyValuesList Is Nothing Then
                Return rowList
            End If

            ' The request list is walked once for every row below, so it is converted a single
            ' time up front.
            keyValuesList = ListPartHelper.AsIListForEnumeration(keyValuesList)

            For Each row In Me
                Dim rowkeyValues = Me.ViewModel.GetInternalKeyFieldValue(row)

                If rowkeyValues Is Nothing Then Continue For
                If rowkeyValues.Count = 0 Then Continue For

                ' A row is taken when its internal key equals any of the requested key sets. Rows
                ' with no internal key or an empty one are skipped before this loop.
                For Each requestedKeyValues In keyValuesList
                    'Das Row Keyfeldset muss immer inkludiert sein
                    'ist nicht zwingend erforderlich das dass requestedKeyValues komplett ist
                    If rowkeyValues.Equals(requestedKeyValues) Then
                        ' This check stops a row from being added twice when several requested key
                        ' sets equal its key.
                        If rowList.Contains(row) Then Continue For
                        rowList.Add(row)
                    End If
                Next
            Next

            Return rowList
        End Function


        ''' <summary>
        ''' Wraps a refresh with cancellation and error routing. Taking a new token cancels any
        ''' refresh already running. Cancellation of this refresh's own token is only logged as
        ''' information. Every other exception, including a cancellation not caused by this token,
        ''' goes to OnExceptionOccured.
        ''' </summary>
        Protected Overridable Sub ExecuteRefreshInternal(fetchFactorIn As Int32)
            Dim cancellationTokenSource = GetRefreshCancellationTokenSource()

            Try
                RefreshInternal(fetchFactorIn, cancellationTokenSource.Token)
            Catch ex As Exception
                If TypeOf ex Is OperationCanceledException AndAlso cancellationTokenSource.IsCancellationRequested Then
                    TraceLog.Logger.LogInformation("Refresh successfully cancelled: {0}", ex)
                Else
                    OnExceptionOccured(ex)
                End If
            Finally
                ' Clears the shared token source only if it is still this refresh's one. A newer
                ' refresh that started meanwhile keeps its own token.
                ResetRefreshCancellationTokenSource(cancellationTokenSource)
            End Try
        End Sub

        ''' <summary>
        ''' One load cycle. The request is built on the synchronization context and the data is
        ''' fetched on the calling thread. All state changes and events happen inside a synchronous
        ''' Send back on the context. Nothing happens when the view model defers refreshes or the
        ''' core is not initialized.
        ''' </summary>
        Protected Overridable Sub RefreshInternal(fetchFactorIn As Int32,
                                                  cancellationToken As CancellationToken)

            If _viewModel.IsDeferredRefresh Then Exit Sub

            ' Holds the loading monitor for the whole fetch and apply, so IsLoadingData covers
            ' both.
            Using SetLoadingDataCounter()

                Dim core = RealTimeData.Common.CoreFactory.GetCore()
                If core.IsInitialized Then
                    ' The request uses data Nothing and the fetch factor passed in, not the stored
                    ' FetchFactor. The stored value only changes once the result is applied.
                    Dim requestParams = GetRequestParams(Nothing, fetchFactorIn, cancellationToken)
                    cancellationToken.ThrowIfCancellationRequested()

                    ' GetDataFromPart runs on the calling thread between the two Send calls. A
                    ' Nothing result is turned into an exception, which ExecuteRefreshInternal
                    ' reports through OnExceptionOccured.
                    Dim data = core.GetDataFromPart(_listpart.KeyValue,
                                                    _listpart.DataSourceFullName,
                                                    requestParams,
                                                    False,
                                                    _appContext)
                    If data Is Nothing Then
                        Throw New NullReferenceException("core.GetDataFromPart returned null")
                    End If

                    ' Send waits until the delegate has run, so the refresh completes only after
                    ' rows, flags and events are applied. The cancellation is checked again
                    ' inside, so a superseded refresh does not overwrite newer state.
                    _synchronizationContext.Send(
                        Sub()
                            cancellationToken.ThrowIfCancellationRequested()
                            ' Fetch factor, more-data flag and total line are stored before
                            ' OnDataRecived, so subclasses and summary code see the values that
                            ' belong to this result.
                            StoreActualFetchParams(fetchFactorIn)

                            _hasMoreData = data.HasMoreData

                            _totalLine = data.TotalLine

                            ' Learns the page size from the first page of an unsized list. For
                            ' example, PageSize 0, fetch factor 1, 200 rows returned and
                            ' HasMoreData True makes PageSize 200. A complete result (HasMoreData
                            ' False) leaves it at 0.
                            If Me.PageSize = 0 AndAlso data.Rows IsNot Nothing AndAlso data.HasMoreData AndAlso fetchFactorIn = 1 Then
                                PageSize = data.Rows.Count
                            End If

                            ' The subclass merges the received rows into its storage here.
                            ' Everything after this line works on the updated list.
                            OnDataRecived(data, fetchFactorIn)

                            ' A pending new row from the view model is put back at position 0
                            ' after the reload, so it stays on top of the freshly loaded rows.
                            If _viewModel.NewRow IsNot Nothing Then
                                Me.Insert(0, Me._viewModel.NewRow)
                            End If
                            _hasDataLoaded = True
                            ' The part control gets the raw result before DataLoaded is raised, so
                            ' handlers can read it from there.
                            _partControl.Data = data

                            RaiseEvent DataLoaded(Me, New EventArgs(Of DataQueryResult)(data))

                        End Sub, Nothing)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Public overload that builds a request from the stored FetchFactor and PageSize without
        ''' cancellation.
        ''' </summary>
        Public Function GetRequestParams(data As DataQueryResult) As AppConfigRequest
            Return GetRequestParams(data, Me.FetchFactor, CancellationToken.None)
        End Function

        ''' <summary>
        ''' CreateRequestParam is always called on the synchronization context. Send blocks until it
        ''' returns, which is why the local variable is filled when the function returns.
        ''' </summary>
        Private Function GetRequestParams(data As DataQueryResult, fetchFactorIn As Int32, cancellationToken As CancellationToken) As AppConfigRequest
            Dim requestParams As AppConfigRequest = Nothing
            _synchronizationContext.Send(Sub()
                                             requestParams = ViewModel.CreateRequestParam(fetchFactorIn, data, Me.PageSize, cancellationToken)
                                         End Sub, Nothing)

            Return requestParams
        End Function

        ''' <summary>
        ''' Overridable hook so subclasses can record more of the applied fetch state. The base only
        ''' keeps the fetch factor.
        ''' </summary>
        Protected Overridable Sub StoreActualFetchParams(fetchFactorIn As Int32)
            Me.FetchFactor = fetchFactorIn

        End Sub

        ''' <summary>
        ''' Callers dispose the result to leave the loading monitor again; RefreshInternal does this
        ''' with Using.
        ''' </summary>
        Protected Function SetLoadingDataCounter() As IDisposable
            Return _isLoadingMonitor.EnterWithSafeDisposable()
        End Function

        ''' <summary>
        ''' Synchronous first load with fetch factor 1 on the caller's thread, with the same
        ''' cancellation and error handling as a refresh.
        ''' </summary>
        Public Overridable Sub PreloadData()
            ExecuteRefreshInternal(1)
        End Sub


        ''' <summary>
        ''' Runs the same refresh on a thread-pool task and returns immediately. The task is handed
        ''' to VoidAwaitLogError, while exceptions inside the refresh are already routed by
        ''' ExecuteRefreshInternal.
        ''' </summary>
        Public Overridable Sub RefreshAsync()
            System.Threading.Tasks.Task.Run(
                Sub()
                    ExecuteRefreshInternal(1)
                End Sub).VoidAwaitLogError("ListPartItemSource RefreshAsync")
        End Sub

        ''' <summary>
        ''' Cancels the previous refresh's token, if any, and installs a new one under the lock. At
        ''' most one refresh is therefore not cancelled at any time, and it is always the most
        ''' recently started one.
        ''' </summary>
        Protected Function GetRefreshCancellationTokenSource() As CancellationTokenSource
            SyncLock _lockObj
                If _refreshCancellationTokenSource IsNot Nothing Then
                    _refreshCancellationTokenSource.Cancel()
                End If

                Dim cts As New CancellationTokenSource()
                _refreshCancellationTokenSource = cts
                Return cts
            End SyncLock
        End Function

        ''' <summary>
        ''' Clears the field only if cts is still the current source. Later refreshes keep their
        ''' token.
        ''' </summary>
        Private Sub ResetRefreshCancellationTokenSource(cts As CancellationTokenSource)
            SyncLock _lockObj
                If Object.ReferenceEquals(_refreshCancellationTokenSource, cts) Then
                    _refreshCancellationTokenSource = Nothing
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Logs the exception with the caller's member, file and line filled in by the compiler
        ''' attributes, then raises ExceptionOccured. Subclasses can override it to change either
        ''' step.
        ''' </summary>
        Protected Overridable Sub OnExceptionOccured(ex As Exception,
                                                     <CallerMemberName> Optional member As String = Nothing,
                                                     <CallerFilePath> Optional file As String = Nothing,
                                                     <CallerLineNumber> Optional line As Int32 = 0)
            TraceLog.Logger.LogError(ex, member, file, line)
            RaiseEvent ExceptionOccured(Me, New EventArgs(Of Exception)(ex))
        End Sub

        ''' <summary>
        ''' Subclasses store or merge the received rows. fetchFactorIn tells them which fetch factor
        ''' produced this result.
        ''' </summary>
        Protected MustOverride Sub OnDataRecived(data As DataQueryResult, fetchFactorIn As Int32)

        ''' <summary>
        ''' Appends exactly one summary value for fieldName to result, except for TotalSum without a
        ''' received total line, which appends nothing. A Nothing RowSet always yields "-".
        ''' </summary>
        Protected Sub CalcTotalSummary(result As List(Of Object), data As RowSet, fieldName As String, summaryType As ListPartSummaryType)
            If data Is Nothing Then
                result.Add("-")
                Exit Sub
            End If


            Select Case summaryType
                Case ListPartSummaryType.TotalSum
                    ' The total sum is not computed locally; it is read from the total line
                    ' delivered with the last result.
                    If Me.TotalLine IsNot Nothing Then
                        result.Add(Me.TotalLine.Item(fieldName))
                    End If

                ' Sums only the selected rows. In single selection, SelectedItem may be Nothing,
                ' and CalcSum skips Nothing rows, so the sum is then 0.
                Case ListPartSummaryType.SelectedSum
                    Dim selectedRows As New List(Of Row)
                    If _viewModel IsNot Nothing Then
                        If _viewModel.IsMultiselect Then
                            selectedRows.AddRange(_viewModel.SelectedItemsInternal)
                        Else
                            selectedRows.Add(_viewModel.SelectedItem)
                        End If
                        result.Add(CalcSum(selectedRows, fieldName))
                    Else
                        result.Add(0)
                    End If
                ' The divisor is the number of loaded rows, including rows where the field is
                ' empty. For example, values 10 and 20 plus one empty row give 30 / 3 = 10.
                Case ListPartSummaryType.Avg
                    If data.Count = 0 Then
                        result.Add(0)
                    Else
                        result.Add(CalcAvg(data, fieldName, data.Count))
                    End If

                ' When the server reported more data, the count is one higher than the loaded
                ' rows. For example, 50 loaded rows with HasMoreData give 51.
                Case ListPartSummaryType.Count
                    Dim gesamtWert As Integer = data.Count
                    If Me.HasMoreData Then
                        gesamtWert += 1
                    End If
                    result.Add(gesamtWert)
                Case ListPartSummaryType.Max
                    result.Add(CalcMax(data, fieldName))
                Case ListPartSummaryType.Min
                    result.Add(CalcMin(data, fieldName))
                ' Takes the field value of the first loaded row, or "-" when there are no rows.
                Case ListPartSummaryType.SingleValue
                    If data.Count > 0 Then
                        result.Add(data(0).Item(fieldName))
                    Else
                        result.Add("-")
                    End If
                Case ListPartSummaryType.Sum
                    result.Add(CalcSum(data, fieldName))
                Case Else
                    result.Add("-")
            End Select
        End Sub

        ''' <summary>
        ''' Returns 0D for a zero count, otherwise the sum converted to Decimal and divided by
        ''' totalRowsCount. For example, an integer sum 7 over 2 rows gives 3.5D.
        ''' </summary>
        Protected Function CalcAvg(rows As System.Collections.Generic.IEnumerable(Of Row), fieldName As String, totalRowsCount As Int32) As Object
            If totalRowsCount = 0 Then
                Return 0D
            End If

            Dim total = CDec(CalcSum(rows, fieldName))
            Return total / totalRowsCount
        End Function

        ''' <summary>
        ''' Sums the field over rows according to the field's DataTypeExtended. Currency and Numeric
        ''' are summed as Decimal, Int and Dimension as Integer. Any missing input, unknown field or
        ''' unsupported type yields Integer 0. Rows that are Nothing, lack the field or hold Nothing
        ''' are skipped.
        ''' </summary>
        Protected Function CalcSum(rows As IEnumerable(Of Row), fieldName As String) As Object
            If String.IsNullOrEmpty(fieldName) Then
                Return 0
            End If

            If rows Is Nothing Then
                Return 0
            End If

            If rows.Count = 0 Then
                Return 0
            End If


            If _listpart Is Nothing Then
                Return 0
            End If

            If _listpart.Fields Is Nothing Then
                Return 0
            End If

            Dim fieldElement = _listpart.Fields.TryGetItem(fieldName)
            If fieldElement Is Nothing Then
                Return 0
            End If

            ' Two separate accumulators, because the field's type decides whether a Decimal or an
            ' Integer total is returned.
            Dim SumDecimalValue As Decimal = 0D
            Dim SumIntValue As Integer = 0

            For Each dataRow As Row In rows
                If dataRow Is Nothing Then
                    Continue For
                End If
                If Not dataRow.ContainsField(fieldName) Then
                    Continue For
                End If

                If dataRow.Item(fieldName) Is Nothing Then
                    Continue For
                End If

                Dim val = dataRow.Item(fieldName)
                Dim valConvert As Decimal
                Dim valInt As Integer

                ' Only these four types add to a total; values of other types are ignored in the
                ' loop.
                Select Case fieldElement.DataType
                    Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                        valConvert = Utilities.Conversion.ToDecimal(val, False)
                        SumDecimalValue += valConvert
                    Case DataTypeExtended.Int, DataTypeExtended.Dimension
                        valInt = Utilities.Conversion.ToInt32(val)
                        SumIntValue += valInt
                End Select
            Next

            ' ConnectionId and DimensionMember are returned through the Integer branch, but the
            ' loop above adds nothing for them.
            Select Case fieldElement.DataType
                Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                    Return SumDecimalValue
                Case DataTypeExtended.Int, DataTypeExtended.Dimension, DataTypeExtended.ConnectionId, DataTypeExtended.DimensionMember
                    Return SumIntValue
                Case Else
                    Return 0
            End Select

        End Function

        ''' <summary>
        ''' Returns the largest value of the field among rows that have a value, typed by
        ''' DataTypeExtended. When no row contributes, the start value is returned unchanged: False,
        ''' DateTime.MinValue, Decimal.MinValue, Int32.MinValue or an empty string. Unknown fields
        ''' and missing input give 0.
        ''' </summary>
        Protected Function CalcMax(rows As IEnumerable(Of Row), fieldName As String) As Object
            If String.IsNullOrEmpty(fieldName) Then
                Return 0
            End If

            If rows Is Nothing Then
                Return 0
            End If

            If _listpart Is Nothing Then
                Return 0
            End If

            If _listpart.Fields Is Nothing Then
                Return 0
            End If

            Dim fieldElement = _listpart.Fields.TryGetItem(fieldName)
            If fieldElement Is Nothing Then
                Return 0
            End If

            ' Each running maximum starts at the smallest value of its type, so the first real
            ' value always replaces it. The string start is empty, which any non-empty string
            ' passes ordinally.
            Dim MaxBooleanValue As Boolean = False
            Dim MaxDateTimeValue As DateTime = DateTime.MinValue
            Dim MaxDecimalValue As Decimal = Decimal.MinValue
            Dim MaxIntValue As Int32 = Int32.MinValue
            Dim MaxStringValue As String = String.Empty

            For Each dataRow As Row In rows
                If dataRow Is Nothing Then
                    Continue For
                End If
                If Not dataRow.ContainsField(fieldName) Then
                    Continue For
                End If

                If dataRow.Item(fieldName) Is Nothing Then
                    Continue For
                End If

                Dim val = dataRow.Item(fieldName)
                Dim valConvert As Decimal
                Dim valDateTime As DateTime
                Dim valInt As Int32
                Dim valString As String

                Select Case fieldElement.DataType
                    ' In Visual Basic True converts to -1 and False to 0, so True < False holds. A
                    ' single True row therefore turns the result into True, which is the logical
                    ' maximum.
                    Case DataTypeExtended.Bool
                        Dim valBool = Utilities.Conversion.ToBoolean(val)
                        If valBool < MaxBooleanValue Then
                            MaxBooleanValue = valBool
                        End If
                    Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                        valConvert = Utilities.Conversion.ToDecimal(val, False)
                        If valConvert > MaxDecimalValue Then
                            MaxDecimalValue = valConvert
                        End If
                    Case DataTypeExtended.Date, DataTypeExtended.DateTime
                        valDateTime = Utilities.Conversion.ToDateTime(val, False)
                        If valDateTime > MaxDateTimeValue Then
                            MaxDateTimeValue = valDateTime
                        End If
                    Case DataTypeExtended.Int, DataTypeExtended.ConnectionId, DataTypeExtended.Dimension, DataTypeExtended.DimensionMember
                        valInt = Utilities.Conversion.ToInt32(val)
                        If valInt > MaxIntValue Then
                            MaxIntValue = valInt
                        End If
                    Case DataTypeExtended.String, DataTypeExtended.MultiString, DataTypeExtended.Text, DataTypeExtended.Html
                        valString = Utilities.Conversion.ToString(val, False)
                        ' Ordinal comparison uses character codes and ignores culture. For
                        ' example, "a" ranks above "Z" because 97 > 90.
                        If String.CompareOrdinal(valString, MaxStringValue) > 0 Then
                            MaxStringValue = valString
                        End If

                    ' A field type not listed here ends the whole calculation with 0 at the first
                    ' row that has a value.
                    Case Else
                        Return 0
                End Select
            Next


            Select Case fieldElement.DataType
                Case DataTypeExtended.Bool
                    Return MaxBooleanValue
                Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                    Return MaxDecimalValue
                Case DataTypeExtended.Date, DataTypeExtended.DateTime
                    Return MaxDateTimeValue
                Case DataTypeExtended.Int, DataTypeExtended.ConnectionId, DataTypeExtended.Dimension, DataTypeExtended.DimensionMember
                    Return MaxIntValue
                Case DataTypeExtended.String, DataTypeExtended.MultiString, DataTypeExtended.Text, DataTypeExtended.Html
                    Return MaxStringValue
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>
        ''' Mirror of CalcMax for the smallest value. When no row contributes, the start value comes
        ''' back: True, DateTime.MaxValue, Decimal.MaxValue, Int32.MaxValue, or the 99-character "Z"
        ''' string.
        ''' </summary>
        Protected Function CalcMin(rows As IEnumerable(Of Row), fieldName As String) As [Object]
            If String.IsNullOrEmpty(fieldName) Then
                Return 0
            End If

            If rows Is Nothing Then
                Return 0
            End If

            If _listpart Is Nothing Then
                Return 0
            End If

            If _listpart.Fields Is Nothing Then
                Return 0
            End If

            Dim fieldElement = _listpart.Fields.TryGetItem(fieldName)
            If fieldElement Is Nothing Then
                Return 0
            End If

            Dim MinBooleanValue As Boolean = True
            Dim MinDateTimeValue As DateTime = DateTime.MaxValue
            Dim MinDecimalValue As Decimal = Decimal.MaxValue
            Dim MinIntValue As Int32 = Int32.MaxValue
            ' The placeholder is never compared against on the first string value, because
            ' hasMinStringValue forces that value to be taken. Later values are then compared
            ' ordinally against real data only.
            Dim MinStringValue As String = New [String]("Z"c, 99)
            Dim hasMinStringValue As Boolean = False

            For Each dataRow As Row In rows
                If dataRow Is Nothing Then
                    Continue For
                End If
                If Not dataRow.ContainsField(fieldName) Then
                    Continue For
                End If

                If dataRow.Item(fieldName) Is Nothing Then
                    Continue For
                End If

                Dim val = dataRow.Item(fieldName)
                Dim valConvert As Decimal
                Dim valDateTime As DateTime
                Dim valInt As Int32
                Dim valString As String

                Select Case fieldElement.DataType
                    Case DataTypeExtended.Bool
                        Dim valBool = Utilities.Conversion.ToBoolean(val)
                        ' With True as -1 and False as 0, False > True holds, so any False row
                        ' turns the minimum into False.
                        If valBool > MinBooleanValue Then
                            MinBooleanValue = valBool
                        End If
                    Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                        valConvert = Utilities.Conversion.ToDecimal(val, False)
                        If valConvert < MinDecimalValue Then
                            MinDecimalValue = valConvert
                        End If
                    Case DataTypeExtended.Date, DataTypeExtended.DateTime
                        valDateTime = Utilities.Conversion.ToDateTime(val, False)
                        If valDateTime < MinDateTimeValue Then
                            MinDateTimeValue = valDateTime
                        End If
                    Case DataTypeExtended.Int, DataTypeExtended.ConnectionId, DataTypeExtended.Dimension, DataTypeExtended.DimensionMember
                        valInt = Utilities.Conversion.ToInt32(val)
                        If valInt < MinIntValue Then
                            MinIntValue = valInt
                        End If
                    Case DataTypeExtended.String, DataTypeExtended.MultiString, DataTypeExtended.Text, DataTypeExtended.Html
                        valString = Utilities.Conversion.ToString(val, False)
                        ' The first string value is always accepted, and later ones replace it
                        ' only if they are ordinally smaller. For example, "Apple" then "apple"
                        ' keeps "Apple", since 'A' (65) < 'a' (97).
                        If Not hasMinStringValue OrElse String.CompareOrdinal(valString, MinStringValue) < 0 Then
                            MinStringValue = valString
                            hasMinStringValue = True
                        End If

                    Case Else
                        Return 0
                End Select
            Next


            Select Case fieldElement.DataType
                Case DataTypeExtended.Bool
                    Return MinBooleanValue
                Case DataTypeExtended.Currency, DataTypeExtended.Numeric
                    Return MinDecimalValue
                Case DataTypeExtended.Date, DataTypeExtended.DateTime
                    Return MinDateTimeValue
                Case DataTypeExtended.Int, DataTypeExtended.ConnectionId, DataTypeExtended.Dimension, DataTypeExtended.DimensionMember
                    Return MinIntValue
                Case DataTypeExtended.String, DataTypeExtended.MultiString, DataTypeExtended.Text, DataTypeExtended.Html
                    Return MinStringValue
                Case Else
                    Return 0
            End Select
        End Function

    End Class

End Namespace
