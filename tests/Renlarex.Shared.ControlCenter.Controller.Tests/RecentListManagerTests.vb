Imports System.Threading.Tasks
Imports Renlarex.Shared.ControlCenter.Controller.Shared.RecentList

''' <summary>
''' A recent list loaded from the server is merged entry by entry into the manager's cache
''' (RecentListManager.GetOrAddRecentListAsync).
''' </summary>
Public Class RecentListManagerTests

    <Fact>
    Public Async Function LoadedEntriesWithFewOrNoDisplayColumnsAreAllKeptInOrder() As Task
        Dim loaded As New List(Of KeyValuePair(Of String, List(Of String))) From {
            New KeyValuePair(Of String, List(Of String))("4711", New List(Of String) From {"4711", "Muster GmbH", "01"}),
            New KeyValuePair(Of String, List(Of String))("4712", Nothing)}

        Dim result = Await RecentListManager.Instance.GetOrAddRecentListAsync("Kunden", "Konto", "", Function() Task.FromResult(loaded), Function() Task.CompletedTask)

        Assert.Equal({"4711", "4712"}, result.Select(Function(e) e.Key).ToArray())
        Assert.Equal("Muster GmbH", result(0).Value(1))
    End Function

End Class
