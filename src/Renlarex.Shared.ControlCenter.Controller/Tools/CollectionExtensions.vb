#Region "Imports"

Imports System.Runtime.CompilerServices
Imports Renlarex.Core.Data

#End Region

''' <summary>
''' Small extensions the part calls on metadata sets, task lists and guards.
''' </summary>
Friend Module CollectionExtensions

    ''' <summary>
    ''' Returns the item whose key is the given value (converted to text, so page indexes can be
    ''' passed as numbers), or Nothing when the set holds no such item.
    ''' </summary>
    <Extension()>
    Public Function GetItemEx(Of T As {DataContainer, New})(ByVal dataSet As DataContainerSet(Of T), ByVal keyValue As Object) As T
        If dataSet Is Nothing OrElse keyValue Is Nothing Then Return Nothing
        Return dataSet.TryGetItem(CStr(keyValue))
    End Function

    ''' <summary>
    ''' The index of the first item the predicate accepts, or -1.
    ''' </summary>
    <Extension()>
    Public Function FindIndex(Of T)(ByVal items As IList(Of T), ByVal match As Predicate(Of T)) As Integer
        For i = 0 To items.Count - 1
            If match(items(i)) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The index of the first item the predicate accepts, or -1 (for sequences without an index).
    ''' </summary>
    <Extension()>
    Public Function IndexOf(Of T)(ByVal items As IEnumerable(Of T), ByVal match As Func(Of T, Boolean)) As Integer
        Dim i = 0
        For Each item In items
            If match(item) Then Return i
            i += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The item at the index, or False when the list is shorter.
    ''' </summary>
    <Extension()>
    Public Function TryGetValue(Of T)(ByVal items As IList(Of T), ByVal index As Integer, ByRef value As T) As Boolean
        If index < 0 OrElse index >= items.Count Then Return False
        value = items(index)
        Return True
    End Function

    ''' <summary>
    ''' Adds the items one after the other; Nothing adds none.
    ''' </summary>
    <Extension()>
    Public Sub AddRange(Of T)(ByVal collection As ObjectModel.Collection(Of T), ByVal items As IEnumerable(Of T))
        If items Is Nothing Then Return
        For Each item In items.ToList()
            collection.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Adds a task that still has to be awaited; Nothing and finished tasks are skipped.
    ''' </summary>
    <Extension()>
    Public Sub AddIfRequired(ByVal tasks As IList(Of Task), ByVal task As Task)
        If task Is Nothing OrElse task.IsCompleted Then Return
        tasks.Add(task)
    End Sub

    ''' <summary>
    ''' Disposes the guard once and clears the variable that held it; Nothing is ignored.
    ''' </summary>
    <Extension()>
    Public Sub SafeDispose(ByRef disposable As IDisposable)
        Dim current = disposable
        disposable = Nothing
        If current IsNot Nothing Then current.Dispose()
    End Sub

End Module
