' Groups string-keyed lookup suggestions with a column count and one complete result.
Namespace [Shared].Controls
Friend Class TempLookUpEntries
    Public Property ColumnCount As Integer

    Public Property Suggestions As New List(Of KeyValuePair(Of String, TempLookUpEntry))

    Public Property CompleteResult As KeyValuePair(Of String, TempLookUpEntry)

End Class

End Namespace
