' Tracks a part's position in a bound CollectionView and exposes the key values of the current,
' previous and next rows, along with per-part settings. Every navigation call moves a private
' index and then calls SetKeys, which reads the neighbouring rows through GetKeyFields and updates
' the key sets, their Has flags, the one-based CurrentIndex and Count. FetchFactor changes are
' published as a bubbling routed event raised on the FrameworkElement that subscribed. IsMaster
' and DrilldownParameters interact so that a master part never holds drill-down parameters.
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared]
Public NotInheritable Class BasePartService

#Region " Methods "

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region '"Constructor"

#End Region

#Region " Members "
    ' Part Specific Metadata
    Public Property Metadata As Part
    Public Property RequestParams As AppConfigRequest
    Public Property NamedParameters As NamedParameters
    Friend Property DataSearchArgs As ShowSearchDialogEventArgs
    Public SelPartParameters As New Dictionary(Of String, SelectionDialogModalParameters)()

    ' Permanent Filters from the Parts
    Public Property PermaFilters As FilterConfigurations
    Public Property CurrentUserFilter As String
    Public Property FilterStatusApplyText As Boolean
    Public Property FilterStatusSaveText As Boolean
    Public Property FilterStatusRecycle As Boolean
    Public Property FilterStatusSave As Boolean
    Public Property FilterStatusReset As Boolean

    Private Property Target As FrameworkElement

    ' DrillDown
    Private _drilldownParameters As DrilldownParameter
    ''' <summary>
    ''' While IsMaster is True, any assignment stores Nothing. Setting IsMaster to True later also
    ''' clears the value, so the order of assignment does not matter.
    ''' </summary>
    Public Property DrilldownParameters As DrilldownParameter
        Get
            Return _drilldownParameters
        End Get
        Set(ByVal value As DrilldownParameter)
            If IsMaster Then
                _drilldownParameters = Nothing
            Else
                _drilldownParameters = value
            End If
        End Set
    End Property

    ' Keyset Handling
    Private _source As CollectionView
    Public Property Source As CollectionView
        Get
            Return _source
        End Get
        Set(ByVal value As CollectionView)
            _source = value
        End Set
    End Property

    Public Property KeyFields As List(Of FieldElement)
    Public Property CurrentKeySet As KeyValuePairStringList

    Public Property MaxSize As Size

    Public Property CurrentIndex As Integer
    Private Property _currentItemIndex As Integer
    Public Property Count As Integer

    Public Property PreviousKeySet As KeyValuePairStringList
    Public Property NextKeySet As KeyValuePairStringList
    Public Property HasNextKey As Boolean
    Public Property HasPreviousKey As Boolean
    Public Property IsNextClicked As Boolean = False
    Public Property IsPreviousClicked As Boolean = False
    Public Property ShouldSetSelectionAfterRefresh As Boolean = False
    Public Property MasterTitle As String
    Public Property DetailTitle As String
    Private Property _isMaster As Boolean
    Public Property IsMaster As Boolean
        Get
            Return _isMaster
        End Get

        Set(ByVal value As Boolean)
            ' The value passes through the DrilldownParameters setter as Nothing, so it is cleared
            ' whether or not _isMaster is already True.
            If value Then
                DrilldownParameters = Nothing
            End If
            _isMaster = value
        End Set
    End Property
    Public Property IsDetail As Boolean
    Public Property IsIndependantDetail As Boolean
    Public Property FullName As String
    Public Property SpecificAppContext As ApplicationContext
    Public Property ParentServiceGuid As Guid
    Public Property MdeServiceGuid As Guid
    Public Property DataEditServiceGuid As Guid
    Private Property _myIsInitialized As Boolean = False
    Private _fetchFactor As Integer

    ''' <summary>
    ''' The first assignment only marks the property as initialized. Every later assignment raises
    ''' FetchFactorChanged, even when the value is unchanged, and that includes the increments made
    ''' by SetKeys.
    ''' </summary>
    Public Property FetchFactor As Integer
        Get
            Return _fetchFactor
        End Get
        Set(ByVal value As Integer)
            _fetchFactor = value
            If _myIsInitialized Then
                RaiseFetchFactorChangedEvent()
            End If
            _myIsInitialized = True
        End Set
    End Property
    ''' <summary>
    ''' BasePartService owns the event but is not a UI element, so the event is added to and raised
    ''' on the element in Target and bubbles up from there.
    ''' </summary>
    Public Shared ReadOnly FetchFactorChangedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("FetchFactorChanged", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(BasePartService))

    Public Custom Event FetchFactorChanged As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            ' The handler must be an instance method of a FrameworkElement. Its owner becomes
            ' Target and replaces any earlier one, so later raises go only through that element.
            Target = DirectCast(value.Target, FrameworkElement)
            Target.AddHandler(FetchFactorChangedEvent, value)
        End AddHandler

        RemoveHandler(ByVal value As RoutedEventHandler)
            ' Removal uses the handler's own owner and leaves Target unchanged.
            DirectCast(value.Target, FrameworkElement).RemoveHandler(FetchFactorChangedEvent, value)
        End RemoveHandler

        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Target must already have been set by an AddHandler call, because the event is raised
            ' on that element.
            Target.RaiseEvent(e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Moves forward one row unless the last row is current. For example, with 10 rows and the
    ''' index at 9, nothing changes and the direction flags keep their values.
    ''' </summary>
    Public Sub BuildNextKeySet()
        If _currentItemIndex < Source.Count - 1 Then
            IsNextClicked = True
            IsPreviousClicked = False
            _currentItemIndex = _currentItemIndex + 1
            SetKeys(_currentItemIndex)
        End If
    End Sub
    Public Sub BuildPreviousKeySet()
        If _currentItemIndex > 0 Then
            IsPreviousClicked = True
            IsNextClicked = False
            _currentItemIndex = _currentItemIndex - 1
            SetKeys(_currentItemIndex)
        End If
    End Sub
    ''' <summary>
    ''' The direction flags come from comparing the item's position with the current index, and they
    ''' are kept if it is the same row. An item that is not in the view gives IndexOf -1, so SetKeys
    ''' leaves the key sets untouched.
    ''' </summary>
    Public Sub SetCurrentKey(item As Row)
        If Source.IndexOf(item) < _currentItemIndex Then
            IsPreviousClicked = True
            IsNextClicked = False
        End If
        If Source.IndexOf(item) > _currentItemIndex Then
            IsNextClicked = True
            IsPreviousClicked = False
        End If
        _currentItemIndex = Source.IndexOf(item)
        SetKeys(_currentItemIndex)
    End Sub
    Public Sub SetCurrentKey(item As DataRowView)
        If Source.IndexOf(item) < _currentItemIndex Then
            IsPreviousClicked = True
            IsNextClicked = False
        End If
        If Source.IndexOf(item) > _currentItemIndex Then
            IsNextClicked = True
            IsPreviousClicked = False
        End If
        _currentItemIndex = Source.IndexOf(item)
        SetKeys(_currentItemIndex)
    End Sub
    ''' <summary>
    ''' Resets to the first row without touching the direction flags. SetSource calls this when
    ''' non-empty data arrives.
    ''' </summary>
    Public Sub SetCurrentKey()
        _currentItemIndex = 0
        SetKeys(_currentItemIndex)
    End Sub
    ''' <summary>
    ''' Unlike the item overloads, selecting the current index again clears both direction flags.
    ''' </summary>
    Public Sub SetCurrentKey(index As Integer)

        If index < _currentItemIndex Then
            IsPreviousClicked = True
            IsNextClicked = False
        End If
        If index > _currentItemIndex Then
            IsNextClicked = True
            IsPreviousClicked = False
        End If
        If index.Equals(_currentItemIndex) Then
            IsNextClicked = False
            IsPreviousClicked = False
        End If

        _currentItemIndex = index
        SetKeys(_currentItemIndex)
    End Sub

    ''' <summary>
    ''' A negative index skips all key computation and only clears ShouldSetSelectionAfterRefresh.
    ''' </summary>
    Private Sub SetKeys(index As Integer)

        If index >= 0 Then
            ' The division is floating point. Once the index reaches 300 times FetchFactor, the
            ' factor grows by one. For example, FetchFactor 2 and index 600 gives 300, so the
            ' factor becomes 3. A FetchFactor of 0 is never changed here.
            If FetchFactor <> 0 Then
                If index / FetchFactor >= 300 Then
                    FetchFactor += 1
                End If
            End If
        End If

        If index >= 0 Then

            If index > 0 Then

                ' Rows are read in view order, and the bounds come from the view's
                ' Count. ElementAtOrDefault returns Nothing past the end, so HasPreviousKey
                ' becomes False.
                PreviousKeySet = GetKeyFields(Source.Cast(Of Object).ElementAtOrDefault(index - 1))
                HasPreviousKey = (PreviousKeySet IsNot Nothing)
            Else
                HasPreviousKey = False
                PreviousKeySet = Nothing
            End If

            ' Each ElementAtOrDefault call enumerates the view from its start.
            CurrentKeySet = GetKeyFields(Source.Cast(Of Object).ElementAtOrDefault(index))

            If index < Source.Count - 1 Then
                NextKeySet = GetKeyFields(Source.Cast(Of Object).ElementAtOrDefault(index + 1))
                HasNextKey = (NextKeySet IsNot Nothing)
            Else
                HasNextKey = False
                NextKeySet = Nothing
            End If

            ' CurrentIndex is one-based, so an internal index of 4 is reported as 5 of Count.
            CurrentIndex = _currentItemIndex + 1
            Count = Source.Count
        End If

        ShouldSetSelectionAfterRefresh = False

    End Sub

    ''' <summary>
    ''' Only Row and DataRowView items produce key sets. Any other item, or Nothing, returns
    ''' Nothing, and that is what turns HasPreviousKey or HasNextKey off.
    ''' </summary>
    Private Function GetKeyFields(obj As Object) As KeyValuePairStringList

        Dim rowItem = TryCast(obj, Row)
        If rowItem IsNot Nothing Then
            Return GetKeyFields(rowItem)
        End If
        Dim rowView = TryCast(obj, DataRowView)
        If rowView IsNot Nothing Then
            Return GetKeyFields(rowView)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns one entry per key field, in KeyFields order, with an empty string where the row
    ''' lacks the field or holds Nothing. If KeyFields is Nothing, the list is empty but not
    ''' Nothing, so the Has flags stay True.
    ''' </summary>
    Private Function GetKeyFields(sourceRow As Row) As KeyValuePairStringList
        Dim ret = New KeyValuePairStringList()
        If KeyFields IsNot Nothing Then
            For Each keyField In KeyFields
                Dim keyset = New KeyValuePairString()
                keyset.Key = keyField.Name

                Dim fieldValue = String.Empty

                If (sourceRow.ContainsField(keyField.Name) And (sourceRow(keyField.Name) IsNot Nothing)) Then
                    fieldValue = sourceRow(keyField.Name).ToString()
                End If

                keyset.Value = fieldValue
                ret.Add(keyset)
            Next
        End If
        Return ret
    End Function
    Private Function GetKeyFields(rowView As DataRowView) As KeyValuePairStringList
        Dim ret = New KeyValuePairStringList()
        If KeyFields IsNot Nothing Then
            For Each keyField In KeyFields
                Dim keyset = New KeyValuePairString()
                keyset.Key = keyField.Name
                ' There is no presence check here, so every key field name must be a column of the
                ' view. Database nulls become an empty string through DBNull.ToString.
                keyset.Value = rowView(keyField.Name).ToString
                ret.Add(keyset)
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' An empty or missing view is still stored, but the index and key sets from the previous
    ''' source stay in place.
    ''' </summary>
    Public Sub SetSource(data As CollectionView)
        Source = data
        If data IsNot Nothing AndAlso data.Count > 0 Then
            SetCurrentKey()
        End If
    End Sub

    ''' <summary>
    ''' Me is passed as the source, but the custom RaiseEvent block raises the event on Target.
    ''' </summary>
    Private Sub RaiseFetchFactorChangedEvent()
        Dim newEventArgs As New RoutedEventArgs(FetchFactorChangedEvent, Me)
        RaiseEvent FetchFactorChanged(Me, newEventArgs)
    End Sub

#End Region
End Class
End Namespace
