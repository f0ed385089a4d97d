' Handles lookups for the data class control. The control forwards recent-list requests to its
' view model. The view model queries the lookup service with the typed text and writes the results
' back into the event args, which the caller reads.
Imports Renlarex.Shared.Presentation.Core

Namespace [Shared].Controls
Partial Friend Class DataClassControl
    Implements IDataFieldControlCommon

    Private Async Function GetRecentListAsync(usage As String, count As Integer) As Task(Of TempLookUpEntries)
        If ViewModel IsNot Nothing Then
            ' The usage string must match a FieldUsage member name, or Enum.Parse throws, and this
            ' request cannot be cancelled.
            Return Await ViewModel.GetRecentListAsync(New DataClassEditInput With {.Usage = CType([Enum].Parse(GetType(FieldUsage), usage), FieldUsage)}, Threading.CancellationToken.None, ViewModel.ParentViewModel).ConfigureAwait(False)
        End If

        Return Nothing
    End Function
End Class

Partial Friend Class DataClassViewModel
    Inherits DataFieldFromToViewModel

    Public Async Function GetDynamicAutoCompleteEntries(ByVal dataClassName As String, ByVal e As GetAutoCompleteEntriesEventArgs, ByVal dataClassFilter As String) As Task
        Me.PreviousInputText = e.InputText

        Dim dyanmicFilterValue As String = DataClassHelper.GetDataClassFilterValues(dataClassFilter, ParentViewModel)

        Dim entries As TempLookUpEntries = Await _lookup.QueryEntriesAsync(
            e.InputText,
            Me.Usage,
            dataClassName,
            dyanmicFilterValue,
            "",
            "",
            "").ConfigureAwait(False)

        ' When the query returns Nothing, the args keep whatever suggestions they already held.
        If entries IsNot Nothing Then
            e.ColumnCount = entries.ColumnCount
            e.Suggestions = entries.Suggestions
            e.CompleteResult = entries.CompleteResult
        End If
    End Function

End Class
End Namespace
