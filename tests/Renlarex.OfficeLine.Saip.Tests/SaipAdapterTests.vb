Imports Renlarex.OfficeLine.Saip
Imports Renlarex.OfficeLine.Saip.Metrics
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.Saip
Imports Xunit

Public Class SaipAdapterTests

    ''' <summary>
    ''' SessionManager.Store keeps every ended session's tables for the whole process, so each test
    ''' starts from an empty store; otherwise one test would read rows of another.
    ''' </summary>
    Public Sub New()
        ' The telemetry stand-in keeps every ended session's tables for the whole process.
        SessionManager.Store.Reset()
    End Sub

    ''' <summary>
    ''' Maps DataKey to DataValue for one table; a missing table gives an empty map, and a repeated
    ''' key keeps the value of its last row.
    ''' </summary>
    Private Shared Function Values(tableName As String) As Dictionary(Of String, Object)
        Dim result As New Dictionary(Of String, Object)
        Dim table = SessionManager.Store.Tables(tableName)
        If table IsNot Nothing Then
            For Each row As DataRow In table.Rows
                result(CStr(row("DataKey"))) = row("DataValue")
            Next
        End If
        Return result
    End Function

    Private Shared Function StartedAdapter() As SaipAdapter
        Dim adapter As New SaipAdapter()
        ' BeginSession needs a token that parses as a Guid; "B" gives the braced form.
        adapter.BeginSession(Guid.NewGuid().ToString("B"))
        Return adapter
    End Function

    <Fact>
    Public Sub CountersAndSystemData_AreHandedOverWhenTheSessionEnds()
        Dim adapter = StartedAdapter()
        adapter.CreateOrIncreaseCounter("Artikel")
        adapter.CreateOrIncreaseCounter("Artikel")
        ' The empty counter name is not recorded, so only Artikel (2) and Beleg remain.
        adapter.CreateOrIncreaseCounter("")
        adapter.SetCounterValue("Beleg", 9)
        ' SetCounterValue replaces the value: Beleg ends at 4, not 9 and not 13.
        adapter.SetCounterValue("Beleg", 4)
        adapter.CreateOrSetSystemData("Modul", "Abf")
        ' An empty value leaves the earlier "Abf" in place.
        adapter.CreateOrSetSystemData("Modul", "")

        ' Nothing reaches the store before EndSession; the second EndSession must not throw.
        Assert.Empty(SessionManager.Store.Tables)
        adapter.EndSession()
        adapter.EndSession()

        Dim counters = Values("OLMetricCounter")
        Assert.Equal(2, counters.Count)
        Assert.Equal(2UI, counters("Artikel"))
        Assert.Equal(4UI, counters("Beleg"))
        Dim system = Values("OLMetricsSystem")
        Assert.Equal(1, system.Count)
        Assert.Equal("Abf", system("Modul"))
        Assert.Equal(SystemData.TypeGuid, SessionManager.Store.Tables("OLMetricsSystem").Rows(0)("Type"))
    End Sub

    <Fact>
    Public Sub WithoutSession_NothingIsRecorded()
        Dim adapter As New SaipAdapter()
        adapter.CreateOrIncreaseCounter("Artikel")
        adapter.CreateOrSetSystemData("Modul", "Abf")
        adapter.CollectLicenseData(ApplicationToken.Abf)
        ' Without BeginSession none of the recording calls nor EndSession write any table.
        adapter.EndSession()

        Assert.Empty(SessionManager.Store.Tables)
    End Sub

    <Fact>
    Public Sub BeginSession_RefusesTokensThatAreNoGuid()
        Dim adapter As New SaipAdapter()
        ' Blank text is refused with ArgumentNullException, a non-Guid text with
        ' ArgumentOutOfRangeException whose message quotes the text.
        Assert.Throws(Of ArgumentNullException)(Sub() adapter.BeginSession(" "))
        Dim ex = Assert.Throws(Of ArgumentOutOfRangeException)(Sub() adapter.BeginSession("kein-guid"))
        Assert.Contains("'kein-guid'", ex.Message)
    End Sub

    <Fact>
    Public Sub CollectLicenseData_WithoutValidLicence_ReportsZeroCountsAndNoOptions()
        Dim adapter = StartedAdapter()
        adapter.CollectLicenseData(ApplicationToken.Rewe)
        adapter.EndSession()

        Dim system = Values("OLMetricsSystem")
        Assert.Equal("Rewe", system("ProductApplication"))
        Assert.Equal("0", system("LicContainsGermanLicense"))
        For Each key In {"Full", "Rewe", "Wawi", "PPS", "BDE", "WebClient", "ReadOnlyClient", "XrmBasic", "XrmProfessional", "XrmEnterprise"}
            Assert.Equal("0", system("LicClientCount" & key))
        Next
        Assert.False(system.ContainsKey("LicLine"))
        Assert.False(system.ContainsKey("LicReweOPVerwaltung"))
        Assert.False(system.ContainsKey("LicReweAbfDubletten"))
        ' ProductApplication, LicContainsGermanLicense and the ten client counts make 12 of the 14
        ' keys; none of the licence option keys is written.
        Assert.Equal(14, system.Count)
    End Sub

    <Fact>
    Public Sub SecondSession_HandsOverItsOwnCountersAndSystemData()
        Dim adapter = StartedAdapter()
        adapter.CreateOrIncreaseCounter("Artikel")
        adapter.CreateOrSetSystemData("Modul", "Abf")
        adapter.EndSession()
        ' The store is cleared between the sessions, so the tables read below hold only what the
        ' second session handed over; Artikel from the first must not appear.
        SessionManager.Store.Reset()

        adapter.BeginSession(Guid.NewGuid().ToString("B"))
        adapter.CreateOrIncreaseCounter("Beleg")
        adapter.CreateOrSetSystemData("Modul", "Rewe")
        adapter.EndSession()

        Dim counters = Values("OLMetricCounter")
        Assert.Equal(1, counters.Count)
        Assert.Equal(1UI, counters("Beleg"))
        Assert.Equal("Rewe", Values("OLMetricsSystem")("Modul"))
    End Sub
End Class
