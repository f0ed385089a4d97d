' Carries the localized recent-items caption; the shared constructor calls
' CloseRecentPopupHelper.Init once per type.
Namespace [Shared].Controls
Friend Class DataClassLookupRecentItems

    Shared Sub New()
        CloseRecentPopupHelper.Init()
    End Sub

    Public Sub New()
        Me.Description = My.Resources.RecentItems
    End Sub

    Public Property Description As String
End Class
End Namespace
