' Marker item whose Description is the MoreItems resource text, set on construction.
Namespace [Shared].Controls
    Class DataClassLookupMoreEntriesAvailible
        Public Sub New()
            Me.Description = My.Resources.MoreItems
        End Sub
        Public Property Description() As String
    End Class
End Namespace
