' A list of drag contracts plus one automatic-refresh flag.
Namespace [Shared]
    Friend Class PartDragData
        Inherits List(Of PartDragContract)
        Public Property RefreshAutomatically As Boolean
    End Class
End Namespace
