Imports Renlarex.OfficeLine.ControlCenter.Host.Helper

''' <summary>
''' Part captions and sizes are shared with parallel and later instances through one JSON file.
''' </summary>
Public Class JsonFilePresenterPropertyCachePersisterTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, and the GUID in "N" form (no hyphens)
    ''' gives every instance its own folder, so tests running in parallel never share a cache file.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "HostTests" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The folder is not created here, and each test first touches this path through Fetch, Read or
    ''' Clear.
    ''' </summary>
    Private ReadOnly _file As String = Path.Combine(_folder, "cache.json")

    ''' <summary>
    ''' Runs after each test and deletes the folder with everything written into it; the Exists
    ''' check covers a test that never wrote the file.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    ''' <summary>
    ''' Builds an item holding one value; it relies on a new CacheItem already having a usable
    ''' Values dictionary.
    ''' </summary>
    Private Shared Function Item(written As Date, key As String, value As Object) As PresenterPropertyCache.CacheItem
        Dim result As New PresenterPropertyCache.CacheItem With {.LastWritten = written}
        result.Values(key) = value
        Return result
    End Function

    ''' <summary>
    ''' One key shared by both tests, made of a part name and a presenter name.
    ''' </summary>
    Private Shared ReadOnly Viewer As New PresenterPropertyCache.Key("Part.Auskunft", "ViewerPresenter")

    <Fact>
    Public Sub Fetch_StoresTheCacheThatAnotherInstanceReadsBack()
        Dim cache As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)
        ' The item is stamped with a write time so that merges can compare it; 812.5 goes under
        ' WidthKey.
        cache(Viewer) = Item(New Date(2026, 3, 1, 10, 0, 0), PresenterPropertyCache.WidthKey, 812.5)
        cache(Viewer).Values(PresenterPropertyCache.InitialCaptionKey) = "Auskunft"
        Dim writer As New JsonFilePresenterPropertyCachePersister(_file)

        ' No file exists yet, so the file ends up holding exactly this local cache.
        writer.Fetch(cache)

        Dim read As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)
        ' A second persister on the same path stands in for another instance of the program.
        Dim reader As New JsonFilePresenterPropertyCachePersister(_file)
        reader.Read(read)
        ' Keys compare without regard to case.
        Dim restored = read(New PresenterPropertyCache.Key("PART.AUSKUNFT", "viewerpresenter"))
        ' The write time survives the round trip unchanged.
        Assert.Equal(New Date(2026, 3, 1, 10, 0, 0), restored.LastWritten)
        ' The value is converted because the number read back from JSON need not have the type
        ' that was stored; the literal "partwidth" fixes the name the width is stored under.
        Assert.Equal(812.5, Convert.ToDouble(restored.Values("partwidth")))
        Assert.Equal("Auskunft", restored.Values(PresenterPropertyCache.InitialCaptionKey))
        ' An instance that has just read the file reports that no fetch is needed.
        Assert.False(reader.FetchRequired)
    End Sub

    <Fact>
    Public Sub Fetch_KeepsTheLaterWrittenValueOfEachPair()
        ' A second pair, for which the local side will be newer.
        Dim other As New PresenterPropertyCache.Key("Part.Liste", "DrillDownPresenter")
        ' File side: Viewer written on the 2nd with height 300, other written on the 1st with
        ' height 100.
        Dim fileSide As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem) From {
            {Viewer, Item(New Date(2026, 3, 2), PresenterPropertyCache.HeightKey, 300)},
            {other, Item(New Date(2026, 3, 1), PresenterPropertyCache.HeightKey, 100)}}
        Dim otherInstance As New JsonFilePresenterPropertyCachePersister(_file)
        otherInstance.Fetch(fileSide)

        ' Local side: Viewer is older (1st, 250) and other is newer (3rd, 120) than the file, so
        ' each pair tests a different direction of the merge.
        Dim local As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem) From {
            {Viewer, Item(New Date(2026, 3, 1), PresenterPropertyCache.HeightKey, 250)},
            {other, Item(New Date(2026, 3, 3), PresenterPropertyCache.HeightKey, 120)}}
        Dim persister As New JsonFilePresenterPropertyCachePersister(_file)
        ' A fresh instance that has neither read nor written the file expects a fetch while the
        ' file exists.
        Assert.True(persister.FetchRequired)
        ' Fetch merges the file into the dictionary it is given and writes the result back.
        persister.Fetch(local)

        ' The file's Viewer item, from the 2nd, beats the local one from the 1st, so 250 becomes
        ' 300.
        Assert.Equal(300, Convert.ToInt32(local(Viewer).Values(PresenterPropertyCache.HeightKey)))
        ' For other, the local item from the 3rd beats the file's item from the 1st, so 120 stays.
        Assert.Equal(120, Convert.ToInt32(local(other).Values(PresenterPropertyCache.HeightKey)))

        ' The merged state is what the file now holds.
        Dim again As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)
        ' The first instance reads the file again and finds the merged value rather than the 100
        ' it wrote.
        otherInstance.Read(again)
        Assert.Equal(120, Convert.ToInt32(again(other).Values(PresenterPropertyCache.HeightKey)))

        ' Clear deletes the file, after which no fetch is required.
        persister.Clear()
        Assert.False(File.Exists(_file))
        Assert.False(persister.FetchRequired)
    End Sub
End Class
