Imports System.Collections.ObjectModel
Imports System.Threading
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls

    ''' <summary>
    ''' One suggestion of a data class (account, article...): its key, the second key segment, and the
    ''' description columns: key text, matchcode, and for a two-segment class second key and matchcode.
    ''' </summary>
    Friend Class DataClassLookupEntry

        Public Sub New(key As String, extendedKey As String, descriptions As List(Of String), isCompleteResultEntry As Boolean)
            Me.Key = key
            Me.ExtendedKey = extendedKey
            Me.Descriptions = descriptions
            Me.IsCompleteResultEntry = isCompleteResultEntry
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property ExtendedKey As String
        Public ReadOnly Property Descriptions As List(Of String)
        ''' <summary>
        ''' True for the entry the server completed the input to.
        ''' </summary>
        Public ReadOnly Property IsCompleteResultEntry As Boolean

        Public Overrides Function ToString() As String
            Return Key
        End Function

    End Class

    ''' <summary>
    ''' The auto-complete list of a data class field: the suggestions the server gives for the typed
    ''' text (DataClassAutoComplete), and the recent list of the field. As a collection it is the items
    ''' source of the field's combo box.
    ''' </summary>
    Friend Class DataClassLookup
        Inherits ObservableCollection(Of DataClassLookupEntry)

        Private ReadOnly _partControl As IPartControl
        Private ReadOnly _dataClass As DataClass
        Private _queryCancellation As CancellationTokenSource

        Public Sub New(partControl As IPartControl, dataClass As DataClass)
            _partControl = partControl
            _dataClass = dataClass
            QueryCommand = New DelegateCommand(Async Sub(parameter) Await QueryEntriesAsync(Convert.ToString(parameter), Nothing, CancellationToken.None, Nothing, Nothing))
        End Sub

        ''' <summary>
        ''' The text of the last query.
        ''' </summary>
        Public Property PreviousInputText As String

        ''' <summary>
        ''' Queries the suggestions for the text given as command parameter.
        ''' </summary>
        Public ReadOnly Property QueryCommand As ICommand

        ''' <summary>
        ''' Cancels a query that is still running.
        ''' </summary>
        Public Sub CancelAutoCompleteTask()
            _queryCancellation?.Cancel()
        End Sub

        Private ReadOnly Property HasSegment2 As Boolean
            Get
                Return _dataClass IsNot Nothing AndAlso Not String.IsNullOrEmpty(_dataClass.FieldNameKey2)
            End Get
        End Property

        ''' <summary>
        ''' Fills the list with the suggestions for the typed text; the completed entry comes first.
        ''' </summary>
        Public Async Function QueryEntriesAsync(queryText As String, previousPartName As String, cancellationToken As CancellationToken, parentViewModel As PartViewModelBase, parentViewModelIn As PartViewModelBase) As Task
            PreviousInputText = queryText
            Dim result = Await AutoCompleteAsync(queryText, cancellationToken)
            Me.Clear()
            If result Is Nothing Then
                Return
            End If
            If result.CompleteResult IsNot Nothing AndAlso Not String.IsNullOrEmpty(result.CompleteResult.Key) Then
                Me.Add(CreateEntry(result.CompleteResult, True))
            End If
            If result.Suggestions IsNot Nothing Then
                For Each suggestion In result.Suggestions
                    Me.Add(CreateEntry(suggestion, False))
                Next
            End If
        End Function

        ''' <summary>
        ''' The suggestions for the typed text, or, when no text is typed and a recent list is named, the
        ''' recent list of the field.
        ''' </summary>
        Public Async Function QueryEntriesAsync(inputText As String, usage As FieldUsage, cancellationToken As CancellationToken, filterValues As String, recentListPartname As String, recentListFieldname As String, dataClassFullName As String) As Task(Of TempLookUpEntries)
            PreviousInputText = inputText
            Dim entries As New TempLookUpEntries() With {.ColumnCount = If(HasSegment2, 4, 2)}

            If String.IsNullOrEmpty(inputText) AndAlso Not String.IsNullOrEmpty(recentListPartname) Then
                Dim core = CoreFactory.GetCore()
                If Not core.IsInitialized Then
                    Return entries
                End If
                Dim fullName = If(String.IsNullOrEmpty(dataClassFullName), DataClassFullNameOf(_dataClass), dataClassFullName)
                Dim response = Await core.GetRecentListAsync(recentListPartname, recentListFieldname, fullName, filterValues, _partControl.GetSpecificAppContext(), cancellationToken).ConfigureAwait(False)
                If response IsNot Nothing AndAlso response.Suggestions IsNot Nothing Then
                    For Each recentEntry In response.Suggestions
                        entries.Suggestions.Add(New KeyValuePair(Of String, TempLookUpEntry)(recentEntry.Key, New TempLookUpEntry() With {.TextSpalten = Descriptions(recentEntry.Info1A, recentEntry.Info1B, recentEntry.Info2A, recentEntry.Info2B)}))
                    Next
                End If
                Return entries
            End If

            Dim result = Await AutoCompleteAsync(inputText, cancellationToken).ConfigureAwait(False)
            If result IsNot Nothing Then
                If result.Suggestions IsNot Nothing Then
                    For Each suggestion In result.Suggestions
                        entries.Suggestions.Add(ToTempEntry(suggestion))
                    Next
                End If
                If result.CompleteResult IsNot Nothing AndAlso Not String.IsNullOrEmpty(result.CompleteResult.Key) Then
                    entries.CompleteResult = ToTempEntry(result.CompleteResult)
                End If
            End If
            Return entries
        End Function

        ''' <summary>
        ''' As above for the named data class (used when the class is chosen at run time).
        ''' </summary>
        Public Function QueryEntriesAsync(inputText As String, usage As FieldUsage, dataClassName As String, filterValues As String, recentListPartname As String, recentListFieldname As String, dataClassFullName As String) As Task(Of TempLookUpEntries)
            Return QueryEntriesAsync(inputText, usage, CancellationToken.None, filterValues, recentListPartname, recentListFieldname, If(String.IsNullOrEmpty(dataClassFullName), dataClassName, dataClassFullName))
        End Function

        Private Async Function AutoCompleteAsync(inputText As String, cancellationToken As CancellationToken) As Task(Of DataClassAutoCompleteOut)
            Dim core = CoreFactory.GetCore()
            If _dataClass Is Nothing OrElse Not core.IsInitialized Then
                Return Nothing
            End If

            _queryCancellation?.Cancel()
            Dim cancellation = CancellationTokenSource.CreateLinkedTokenSource(cancellationToken)
            _queryCancellation = cancellation
            Dim request As New DataClassAutoCompleteIn() With {
                .Name = _dataClass.Name,
                .PartnerId = _dataClass.PartnerId,
                .PackageId = _dataClass.PackageId,
                .InputValue1 = inputText}
            Dim context = _partControl.GetSpecificAppContext()
            Try
                ' The core offers the call only synchronously; it runs off the calling thread.
                Return Await Task.Run(Function() core.DataClassAutoComplete(request, context), cancellation.Token).ConfigureAwait(False)
            Catch ex As OperationCanceledException
                Return Nothing
            End Try
        End Function

        Private Shared Function DataClassFullNameOf(dataClass As DataClass) As String
            Return If(dataClass Is Nothing, String.Empty, dataClass.KeyValue)
        End Function

        Private Function Descriptions(info1A As String, info1B As String, info2A As String, info2B As String) As List(Of String)
            Dim result As New List(Of String) From {info1A, info1B}
            If HasSegment2 Then
                result.Add(info2A)
                result.Add(info2B)
            End If
            Return result
        End Function

        Private Function CreateEntry(item As DataClassAutoCompleteEntry, isCompleteResult As Boolean) As DataClassLookupEntry
            Return New DataClassLookupEntry(item.Key, item.KeyExtension, Descriptions(item.Info1A, item.Info1B, item.Info2A, item.Info2B), isCompleteResult)
        End Function

        Private Function ToTempEntry(item As DataClassAutoCompleteEntry) As KeyValuePair(Of String, TempLookUpEntry)
            Return New KeyValuePair(Of String, TempLookUpEntry)(item.Key, New TempLookUpEntry() With {
                .TextSpalten = Descriptions(item.Info1A, item.Info1B, item.Info2A, item.Info2B),
                .LokatorKuerzel = item.LocatorSign,
                .LokatorWert = item.LocatorValue})
        End Function

    End Class

End Namespace
