' Serves a DevExpress grid in server mode as an IListServer, backed by a cache of rows from the
' last query result. Apply records the grid's filter, sort and summary settings and triggers a
' refresh. RefreshInternal skips the query when nothing relevant changed; otherwise it writes the
' ad-hoc filter and the sort into the list part before the base class fetches. OnDataRecived
' replaces the cache and asks the view to redraw. The indexer loads further pages when the grid
' reads past the cache, and Count pads the cached count so the grid can scroll into rows not
' loaded yet. Local Add, Insert, RemoveAt and Clear edit the cache directly and raise
' CollectionChanged.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.View

    ''' <summary>
    ''' Items Sources Server, der via CustomListServerAsyncSource in eine DevExpress ListView eingebunden wird
    ''' </summary>
    Friend Class ListPartItemsSourceServer
        Inherits ListPartItemsSourceBase
        Implements IListServer

        ''' <summary>
        ''' Pagesize für die Listenabfragen beim Server (=> Default maximale Anzahl Rows, die zum Client kommen)
        ''' ----> Wenn ListPartListView.MaxRowInLoad und ListPartListView.FetchFactor angepasst wird bitte auch hier anpassen
        ''' </summary>
        Public Const ServerListPageSize As Integer = 300

#Region "ISynchronizedListModel Members"

        ''' <summary>
        ''' Holds the last filter the grid passed to Apply. It is replaced only when the new
        ''' criteria differ. _isAdHocFilterDirty stays set until PrepareAdHocFilter has written the
        ''' criteria into the list part.
        ''' </summary>
        Private _adHocCriteria As CriteriaOperator
        Private _isAdHocFilterDirty As Boolean
        ''' <summary>
        ''' Holds the latest sort from Apply. RefreshInternal and ShouldUpdateCache compare it with
        ''' _lastSortInfo, the snapshot taken when fetch parameters were last stored.
        ''' </summary>
        Private _sortInfo As ICollection(Of ServerModeOrderDescriptor)
        Private _groupCount As Integer
        Private _groupSummaryInfo As ICollection(Of ServerModeSummaryDescriptor)
        ''' <summary>
        ''' Drives GetTotalSummary, which returns an empty list while this is Nothing.
        ''' </summary>
        Private _totalSummaryInfo As ICollection(Of ServerModeSummaryDescriptor)

        Private ReadOnly _listpart As ListPart
        Private ReadOnly _viewModel As ListPartViewModel

#End Region

#Region "FileList from Server"

        ''' <summary>
        ''' Counts rows removed locally since the last result arrived. The indexer subtracts it from
        ''' PageSize when working out which page holds an index, and OnDataRecived resets it to
        ''' zero.
        ''' </summary>
        Private _deletedCount As Long
        ''' <summary>
        ''' Holds the rows of the most recent query result. It stays Nothing until the first result
        ''' arrives, so every member checks for Nothing first.
        ''' </summary>
        Private _cache As RowSet
        ''' <summary>
        ''' Holds the sort that was in effect when the current cache was requested.
        ''' </summary>
        Private _lastSortInfo As ICollection(Of ServerModeOrderDescriptor)

#End Region

#Region "Declarations"

        Public Event InconsistencyDetected As EventHandler(Of ServerModeInconsistencyDetectedEventArgs) Implements IListServer.InconsistencyDetected

        Public Event ExceptionThrown As EventHandler(Of ServerModeExceptionThrownEventArgs) Implements IListServer.ExceptionThrown

#End Region

#Region "Init "

        Public Sub New(workIn As PartControlBase.WorkerIn, serviceGuid As Guid, appContext As ApplicationContext,
                       listPart As ListPart, partControl As IPartControl, viewModel As ListPartViewModel, dataEditPart As DataEditPart,
                       synchronizationContext As SynchronizationContext)
            ' Passes ServerListPageSize to the base class as the page size for server queries.
            MyBase.New(workIn, serviceGuid, ServerListPageSize, appContext, listPart, partControl, viewModel, dataEditPart, synchronizationContext)

            _listpart = listPart
            _viewModel = viewModel
        End Sub

#End Region

#Region "DataBinding"

        ''' <summary>
        ''' Wenn wir nicht im IsSyncServerModeList Mode sind, wird das ViewModel bei der DevExpress-View mit DataBinding verbunden.
        ''' Somit wird Dein CustomListServerAsyncSource verwendet.
        ''' </summary>
        Public Overrides ReadOnly Property DataBindingObject As Object
            Get
                ' In synchronous server mode the base binding object is used. Otherwise one
                ' CustomListServerAsyncSource wrapping this server is created on first access and
                ' returned on every later call.
                If ViewModel.IsSyncServerModeList Then
                    Return MyBase.DataBindingObject
                Else
                    'kann sein das später mal der SourceTyp bei der DevxView geändert wird und wir den DataBinding wieder aufheben müssen
                    If _asyncServer Is Nothing Then
                        _asyncServer = New CustomListServerAsyncSource(Me)
                    End If
                    Return _asyncServer
                End If
            End Get
        End Property

#End Region

#Region "Methods"

        Private _asyncServer As IListSource
        ''' <summary>
        ''' Set by RefreshAsync, PreloadData and the indexer's page-1 fallback. It makes
        ''' ShouldUpdateCache return True and makes Refresh request page 1. OnDataRecived clears it
        ''' once data arrives.
        ''' </summary>
        Public Property ForceRefresh As Boolean

        ''' <summary>
        ''' Reports more rows than are cached while the server has more data, so the grid reads past
        ''' the end and the indexer loads the next page. For example, 300 cached rows with more data
        ''' and a PageSize of 300 give 300 + 300 \ 5 = 360. Without a cache the count is 0.
        ''' </summary>
        Public Overrides ReadOnly Property Count As Integer
            Get
                Dim c As Integer = 0
                Dim count2 As Integer = 0

                If _cache IsNot Nothing Then
                    '_cache kann gesetzt werden, obwohl die Liste schon freigegeben (Dispose) ist
                    'darum hier Check auf Nothing
                    c = _cache.Count
                    count2 = c
                    If HasMoreData Then
                        count2 += PageSize \ 5 'decides how much is acceptable
                    End If
                End If

                Return count2
            End Get
        End Property

        ''' <summary>
        ''' Loads more data when the requested index is beyond the cache and more data exists. The
        ''' page number is passed to ExecuteRefreshInternal as the fetch factor.
        ''' </summary>
        Default Public Overrides Property Item(index As Integer) As Row
            Get
                Dim lastIndex = index

                If _cache Is Nothing Then
                    Return Nothing
                End If

                If lastIndex >= _cache.Count AndAlso HasMoreData Then

                    ' Local deletions shift rows forward, so the page size used for the
                    ' calculation shrinks by the removed count. For example, index 450 with
                    ' PageSize 300 and 20 deletions gives 450 \ 280 + 1 = page 2.
                    Dim currentPageSize As Long = PageSize - _deletedCount

                    Dim pageIndex As Integer
                    ' An index of zero or below, or a page size reduced below 1 by deletions,
                    ' cannot be divided safely. In that case page 1 is requested and ForceRefresh
                    ' is set, so ShouldUpdateCache does not skip the query.
                    If lastIndex <= 0 OrElse currentPageSize < 1 Then
                        pageIndex = 1 '0 workaround refresh data
                        ForceRefresh = True
                    Else
                        pageIndex = CInt(lastIndex \ currentPageSize) + 1
                    End If

                    ExecuteRefreshInternal(pageIndex)
                End If

                ' If the fetch did not extend the cache far enough, or no more data exists, the
                ' row is reported as missing rather than throwing.
                If lastIndex >= _cache.Count Then
                    Return Nothing
                End If

                If (lastIndex < 0) Then
                    Return Nothing
                End If

                Return _cache(lastIndex)
            End Get
            Set(value As Row)
                ' Rows cannot be replaced through the indexer; an assignment is only logged.
                TraceLog.Logger.WithFuncCtx().LogWarning("ItemSourceServer.Item Setter is not implemented.")
            End Set
        End Property

        ''' <summary>
        ''' Fügt ein Row zur Liste hinzu
        ''' </summary>
        ''' <param name="row"></param>
        Public Overrides Sub Add(row As Row)
            ' Appends through Insert, so the same Nothing checks and the same Add notification
            ' apply.
            If _cache Is Nothing Then Exit Sub
            Insert(_cache.Count, row)
        End Sub

        Public Overrides Sub Insert(index As Integer, row As Row)
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())

            If _cache Is Nothing Then Exit Sub
            If row Is Nothing Then Exit Sub

            ' Insertions do not change _deletedCount, so they do not affect the indexer's page
            ' calculation.
            _cache.Insert(index, row)
            RaiseCollectionChanged(New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, row, index))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())

            If _cache Is Nothing Then Exit Sub

            Dim item = _cache(index)
            _cache.RemoveAt(index)
            ' Records the removal so later page calculations in the indexer account for the
            ' shifted rows.
            _deletedCount += 1
            RaiseCollectionChanged(New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Remove, item, index))
        End Sub

        Public Overrides Sub Clear()
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())

            If _cache Is Nothing Then Exit Sub
            ' _deletedCount is not reset here; only a newly received result resets it.
            _cache.Clear()
            RaiseCollectionChanged(New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset))
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator(Of Row)
            If _cache Is Nothing Then
                ' Enumerating before any data has arrived yields no rows instead of failing.
                Return Enumerable.Empty(Of Row)().GetEnumerator()
            End If

            Return _cache.GetEnumerator()
        End Function

        ''' <summary>
        ''' Steps run in a fixed order: check cancellation, skip the query if the cache still
        ''' matches, and write the filter and sort into the list part. Only then does the base class
        ''' run the query, so it sees the current settings.
        ''' </summary>
        Protected Overrides Sub RefreshInternal(fetchFactorIn As Integer, cancellationToken As CancellationToken)
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            cancellationToken.ThrowIfCancellationRequested()

            'zu einem Zeitpunkt exakt diese Abfrage wurde schon mal ausgeführt => Rows aus Cache zurück
            If Not ShouldUpdateCache(fetchFactorIn) Then Exit Sub
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "Fetchfactor: " & fetchFactorIn)

            PrepareAdHocFilter()

            ' Sorting is written into the list part only when it differs from the snapshot taken
            ' at the last stored fetch.
            If SortInfoHasChanged() Then PrepareSorting()
            MyBase.RefreshInternal(fetchFactorIn, cancellationToken)
        End Sub

        ''' <summary>
        ''' Hier kommen wir nur für die fetchFactorIn, welches wir auch angefordert haben
        ''' </summary>
        ''' <param name="data"></param>
        ''' <param name="fetchFactorIn"></param>
        Protected Overrides Sub OnDataRecived(data As DataQueryResult, fetchFactorIn As Integer)
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())

            ' Replaces the cache with the new result rather than merging into it. Local deletions
            ' are therefore no longer pending, and the forced refresh has been satisfied.
            _cache = data.Rows
            _deletedCount = 0
            ForceRefresh = False

            ' The view is asked to redraw only once HasDataLoaded is true.
            If HasDataLoaded Then
                Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "RefreshData")
                ViewModel.RaiseNeedsRefreshEvent() 'Refresh die DXView, wenn neue Daten da sind
            End If

        End Sub

        ''' <summary>
        ''' Errors while writing the criteria are logged, and the dirty flag is cleared anyway. As a
        ''' result, a criteria that fails is not retried on every refresh, only after Apply receives
        ''' a different one.
        ''' </summary>
        Private Sub PrepareAdHocFilter()
            If _isAdHocFilterDirty Then
                Try
                    FilterHelper.StoreFilterCriteriaInListPart(_adHocCriteria, _listpart)
                Catch ex As Exception
                    TraceLog.Logger.LogError("Fehler beim Auswerten der AdHoc-Filter-Kriterien. {0}", ex)
                End Try
                _isAdHocFilterDirty = False
            End If
        End Sub

        'Sort wieder setzen für die Anfragen
        Private Sub PrepareSorting()
            ' With no sort from the grid, every field loses its sort marker.
            If _sortInfo Is Nothing Then
                ClearSortSymbolsInConfigDialog()
            Else
                ' Each descriptor overwrites the data source's single sort field and clears all
                ' markers. With several descriptors, the last one whose field exists in the list
                ' part is the one that remains.
                For Each si In _sortInfo
                    If si.SortExpression IsNot Nothing Then
                        ' Descriptors naming a field that the list part does not have are ignored.
                        Dim field = _listpart.Fields.TryGetItem(GetFieldName(si))
                        If field Is Nothing Then
                            Continue For
                        End If

                        Dim dir As ListSortDirection = ListSortDirection.Ascending
                        If si.IsDesc Then dir = ListSortDirection.Descending

                        If _listpart.DataSource IsNot Nothing Then
                            _listpart.DataSource.SortFieldName = field.Name
                            _listpart.DataSource.SortDesc = (dir = ListSortDirection.Descending)
                        End If

                        ClearSortSymbolsInConfigDialog()

                        field.IsOrderedDesc = (dir = ListSortDirection.Descending)
                        field.IsOrderedAsc = Not field.IsOrderedDesc
                        ' The list part is flagged as changed only when the sorted field is
                        ' sortable.
                        If field.IsSortable Then
                            _listpart.HasChanges = True
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Expects either a plain property operand or a function whose first operand is a property
        ''' operand. For example, a function wrapping the property "Name" yields "Name".
        ''' </summary>
        Private Function GetFieldName(descriptor As ServerModeOrderDescriptor) As String
            Dim fieldName As String
            If TypeOf descriptor.SortExpression Is FunctionOperator Then
                fieldName = (CType(DirectCast(descriptor.SortExpression, FunctionOperator).Operands.FirstOrDefault(), OperandProperty)).PropertyName
            Else
                fieldName = (CType(descriptor.SortExpression, OperandProperty)).PropertyName
            End If
            Return fieldName
        End Function

        Private Sub ClearSortSymbolsInConfigDialog()
            For Each field As ListPartField In _listpart.Fields
                field.IsOrderedAsc = False
                field.IsOrderedDesc = False
            Next
        End Sub

        ''' <summary>
        ''' Stores a reference to the current sort collection, so SortInfoHasChanged returns False
        ''' at once until Apply passes a different collection.
        ''' </summary>
        Protected Overrides Sub StoreActualFetchParams(fetchFactorIn As Integer)
            MyBase.StoreActualFetchParams(fetchFactorIn)

            'notice actual sort params
            _lastSortInfo = _sortInfo
        End Sub

        ''' <summary>
        ''' Any one of these makes the cache stale: a forced refresh, no cache yet, a fetch factor
        ''' different from the stored one, an unapplied filter, or a sort different from the
        ''' snapshot.
        ''' </summary>
        Private Function ShouldUpdateCache(fetchFactorIn As Integer) As Boolean
            If ForceRefresh Then Return True
            If _cache Is Nothing Then Return True
            If fetchFactorIn <> FetchFactor Then Return True
            If _isAdHocFilterDirty Then Return True
            If SortInfoHasChanged() Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Returns False for the same instance, including both being Nothing. It returns True when
        ''' exactly one is Nothing, and otherwise compares by value.
        ''' </summary>
        Private Shared Function ShouldProcessCreteria(creteria1 As CriteriaOperator, creteria2 As CriteriaOperator) As Boolean
            If ReferenceEquals(creteria1, creteria2) Then Return False
            If creteria1 Is Nothing OrElse creteria2 Is Nothing Then Return True
            Return Not creteria1.Equals(creteria2)
        End Function

        Private Function SortInfoHasChanged() As Boolean
            Return SortInfoHasChanged(_lastSortInfo, _sortInfo)
        End Function

        ''' <summary>
        ''' Compares the descriptors position by position using their string form. The same
        ''' descriptors in a different order therefore count as a change, as does a different count.
        ''' </summary>
        Public Shared Function SortInfoHasChanged(a As ICollection(Of ServerModeOrderDescriptor), b As ICollection(Of ServerModeOrderDescriptor)) As Boolean
            If ReferenceEquals(a, b) Then Return False
            If a Is Nothing OrElse b Is Nothing Then Return True

            Dim count = a.Count
            If b.Count <> count Then Return True

            For i = 0 To count - 1
                If a.ElementAtOrDefault(i).ToString() <> b.ElementAtOrDefault(i).ToString() Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' The filter is marked dirty only when it differs from the stored one, which avoids
        ''' refetching for an unchanged filter. The other settings are always stored. The refresh
        ''' uses the current FetchFactor, so ShouldUpdateCache may still skip it when nothing
        ''' changed.
        ''' </summary>
        Public Sub Apply(filterCriteria As CriteriaOperator, sortInfo As ICollection(Of ServerModeOrderDescriptor), groupCount As Integer, groupSummaryInfo As ICollection(Of ServerModeSummaryDescriptor), totalSummaryInfo As ICollection(Of ServerModeSummaryDescriptor)) Implements IListServer.Apply
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            _isAdHocFilterDirty = ShouldProcessCreteria(_adHocCriteria, filterCriteria)
            If _isAdHocFilterDirty Then
                _adHocCriteria = filterCriteria
            End If

            _sortInfo = sortInfo
            _groupCount = groupCount
            _groupSummaryInfo = groupSummaryInfo
            _totalSummaryInfo = totalSummaryInfo
            Me.ExecuteRefreshInternal(FetchFactor)

        End Sub

        ''' <summary>
        ''' Grouping is not served; the grid always gets an empty group list.
        ''' </summary>
        Public Function GetGroupInfo(parentGroup As ListSourceGroupInfo) As List(Of ListSourceGroupInfo) Implements IListServer.GetGroupInfo
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            Return New List(Of ListSourceGroupInfo)()
        End Function

        ''' <summary>
        ''' No distinct column values are provided; the result is always empty.
        ''' </summary>
        Public Function GetUniqueColumnValues(expression As CriteriaOperator, maxCount As Integer, filterExpression As CriteriaOperator, ignoreAppliedFilter As Boolean) As Object() Implements IListServer.GetUniqueColumnValues
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            Return New Object() {}
        End Function

        ''' <summary>
        ''' Builds one entry per total-summary descriptor, in the grid's order. Descriptors without
        ''' a named property operand get Nothing. Nothing is calculated while the view model is
        ''' initializing total summaries.
        ''' </summary>
        Public Function GetTotalSummary() As List(Of Object) Implements IListServer.GetTotalSummary
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())

            Dim Summaries As List(Of Object) = New List(Of Object)
            If Not _viewModel.IsInitializingTotalSummary AndAlso _totalSummaryInfo IsNot Nothing Then 'notice init-protection

                ' The view model's results are matched by position, and valueCount advances only
                ' for descriptors that reach CalcTotalSummary.
                Dim soloValues = _viewModel.DoQueryTotalSummaries()
                Dim valueCount = 0

                For Each summaryDescriptor In _totalSummaryInfo

                    If summaryDescriptor.SummaryExpression Is Nothing Then
                        Summaries.Add(Nothing)
                        Continue For
                    End If

                    Dim summariesExpression = summaryDescriptor.SummaryExpression

                    If summariesExpression Is Nothing OrElse summariesExpression Is Nothing Then
                        Summaries.Add(Nothing)
                        Continue For
                    End If

                    Dim operand = TryCast(summaryDescriptor.SummaryExpression, OperandProperty)

                    If operand Is Nothing Then
                        Summaries.Add(Nothing)
                        Continue For
                    End If

                    If String.IsNullOrEmpty(operand.PropertyName) Then
                        Summaries.Add(Nothing)
                        Continue For
                    End If

                    Dim summaryType As ListPartSummaryType

                    Select Case summaryDescriptor.SummaryType
                        Case DevExpress.Data.Filtering.Aggregate.Avg
                            summaryType = ListPartSummaryType.Avg

                        ' A Count aggregate can be replaced by the view model's summary type at
                        ' the same position when the property names match. For example, with Sum
                        ' on "Amount" and then Count on "Status", valueCount is 1 at Count. If the
                        ' view model's second entry is for "Status", its type is used; otherwise
                        ' it stays Count.
                        Case DevExpress.Data.Filtering.Aggregate.Count

                            Dim result As Tuple(Of String, ListPartSummaryType) = Nothing
                            If soloValues IsNot Nothing AndAlso soloValues.Count > valueCount Then
                                result = soloValues(valueCount)
                            End If

                            If result IsNot Nothing AndAlso String.Equals(operand.PropertyName, result.Item1) Then
                                summaryType = result.Item2
                            Else
                                summaryType = ListPartSummaryType.Count
                            End If

                        Case DevExpress.Data.Filtering.Aggregate.Max
                            summaryType = ListPartSummaryType.Max

                        Case DevExpress.Data.Filtering.Aggregate.Min
                            summaryType = ListPartSummaryType.Min

                        Case DevExpress.Data.Filtering.Aggregate.Single
                            summaryType = ListPartSummaryType.SingleValue

                        Case DevExpress.Data.Filtering.Aggregate.Sum
                            summaryType = ListPartSummaryType.Sum

                        ' Any other aggregate is treated as a sum.
                        Case Else
                            summaryType = ListPartSummaryType.Sum
                    End Select

                    ' The calculation is given the cached rows, not the full server-side result.
                    CalcTotalSummary(Summaries, _cache, operand.PropertyName, summaryType)
                    valueCount += 1

                Next
            End If

            Return Summaries
        End Function

        ''' <summary>
        ''' Returns the view model's internal key for a cached row. It returns Nothing when there is
        ''' no view model or cache, or when the index is past the cache.
        ''' </summary>
        Public Function GetRowKey(index As Integer) As Object Implements IListServer.GetRowKey
            If _viewModel Is Nothing Then Return Nothing
            If _cache Is Nothing Then Return Nothing
            If (index >= _cache.Count) Then Return Nothing

            Dim row = _cache(index)
            If row Is Nothing Then Return Nothing
            Return _viewModel.GetInternalKeyFieldValue(row)
        End Function

        ''' <summary>
        ''' Accepts only KeyFieldValues keys and returns -1 for anything else. FindRowByKeyValues
        ''' delivers the index through intValue.
        ''' </summary>
        Public Function GetRowIndexByKey(key As Object) As Integer Implements IListServer.GetRowIndexByKey
            If _viewModel Is Nothing Then Return -1
            If _cache Is Nothing Then Return -1

            Dim intValue As Integer

            Dim values As KeyFieldValues = TryCast(key, KeyFieldValues)
            If values Is Nothing Then Return -1

            FindRowByKeyValues(values, intValue)
            Return intValue
        End Function

        ''' <summary>
        ''' Incremental search is not supported and throws after logging.
        ''' </summary>
        Public Function FindIncremental(expression As CriteriaOperator, value As String, startIndex As Integer, searchUp As Boolean, ignoreStartRow As Boolean, allowLoop As Boolean) As Integer Implements IListServer.FindIncremental
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "NotImplemented")
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Locating a row by value is not supported and throws after logging.
        ''' </summary>
        Public Function LocateByValue(expression As CriteriaOperator, value As Object, startIndex As Integer, searchUp As Boolean) As Integer Implements IListServer.LocateByValue
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "NotImplemented")
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Locating a row by expression is not supported and throws after logging.
        ''' </summary>
        Public Function LocateByExpression(expression As CriteriaOperator, startIndex As Integer, searchUp As Boolean) As Integer Implements IListServer.LocateByExpression
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "NotImplemented")
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Returning all filtered and sorted rows at once is not supported; rows are only served
        ''' through the paged cache.
        ''' </summary>
        Public Function GetAllFilteredAndSortedRows() As IList Implements IListServer.GetAllFilteredAndSortedRows
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "NotImplemented")
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Group prefetching is not supported and throws after logging.
        ''' </summary>
        Public Function PrefetchRows(groupsToPrefetch As ListSourceGroupInfo(), cancellationToken As CancellationToken) As Boolean Implements IListServer.PrefetchRows
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx(), "NotImplemented")
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' A pending forced refresh restarts at page 1; otherwise the current fetch factor is
        ''' reloaded.
        ''' </summary>
        Public Sub Refresh() Implements IListServer.Refresh
            Call ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx())
            'FullRefresh
            Me.ExecuteRefreshInternal(If(ForceRefresh, 1, FetchFactor))
        End Sub

        ''' <summary>
        ''' Does not query itself. It sets ForceRefresh and asks the view to redraw, so the grid's
        ''' next refresh bypasses the cache check.
        ''' </summary>
        Public Overrides Sub RefreshAsync()
            ForceRefresh = True
            _viewModel.RaiseNeedsRefreshEvent()
        End Sub

        ''' <summary>
        ''' Forces a first-page query even when a cache exists.
        ''' </summary>
        Public Overrides Sub PreloadData()
            '1 durchlauf für metadatenermittlung
            ForceRefresh = True
            Me.ExecuteRefreshInternal(1)
        End Sub

#End Region

#Region "INotifyCollectionChanged"

        ''' <summary>
        ''' Raised only by the local Insert, RemoveAt and Clear edits, not when a new query result
        ''' replaces the cache.
        ''' </summary>
        Public Event CollectionChanged As NotifyCollectionChangedEventHandler

        Protected Overridable Sub RaiseCollectionChanged(ea As NotifyCollectionChangedEventArgs)
            RaiseEvent CollectionChanged(Me, ea)
        End Sub

#End Region

    End Class

End Namespace
