Imports System.Globalization
Imports System.IO
Imports System.Web.Script.Serialization

Namespace Helper

	''' <summary>
	''' Keeps the PresenterPropertyCache in a JSON file in the user's local application data, so
	''' parallel and later instances of the client see the same captions and sizes.
	''' </summary>
	''' <remarks>
	''' The file holds one entry per part-presenter pair:
	''' [{"PartName":"…","PresenterName":"…","LastWritten":"&lt;round-trip date&gt;","Values":{"PartWidth":650,…}}].
	''' Numbers come back as Int32 or Decimal; the cache converts them to the type asked for.
	''' </remarks>
	Friend Class JsonFilePresenterPropertyCachePersister
		Implements IPresenterPropertyCachePersister

		Private Const FileName As String = "PresenterPropertyCache.json"

		Private ReadOnly _filePath As String

		''' <summary>
		''' Write time of the file as last read or written here. A different time on disk means
		''' another instance has written it since.
		''' </summary>
		Private _knownWriteTime As DateTime = DateTime.MinValue

		Public Sub New()
			Me.New(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
							   "Renlarex.OfficeLine.ControlCenter.Host", FileName))
		End Sub

		Friend Sub New(filePath As String)
			_filePath = filePath
		End Sub

		Public ReadOnly Property FetchRequired As Boolean Implements IPresenterPropertyCachePersister.FetchRequired
			Get
				Return File.Exists(_filePath) AndAlso File.GetLastWriteTimeUtc(_filePath) <> _knownWriteTime
			End Get
		End Property

		''' <summary>
		''' Fills the empty cache from the file. A missing file leaves it empty.
		''' </summary>
		Public Sub Read(localItems As IDictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)) Implements IPresenterPropertyCachePersister.Read
			For Each entry In ReadFile()
				localItems(entry.Key) = entry.Value
			Next
		End Sub

		''' <summary>
		''' Merges the file into the cache, the later LastWritten of a pair winning, and writes the
		''' merged cache back to the file.
		''' </summary>
		Public Sub Fetch(cacheItems As IDictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)) Implements IPresenterPropertyCachePersister.Fetch
			For Each entry In ReadFile()
				Dim local As PresenterPropertyCache.CacheItem = Nothing
				If Not cacheItems.TryGetValue(entry.Key, local) OrElse entry.Value.LastWritten > local.LastWritten Then
					cacheItems(entry.Key) = entry.Value
				End If
			Next

			WriteFile(cacheItems)
		End Sub

		Public Sub Clear() Implements IPresenterPropertyCachePersister.Clear
			If File.Exists(_filePath) Then
				File.Delete(_filePath)
			End If
			_knownWriteTime = DateTime.MinValue
		End Sub

		Private Function ReadFile() As Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)
			Dim result As New Dictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem)
			If Not File.Exists(_filePath) Then
				Return result
			End If

			Dim writeTime = File.GetLastWriteTimeUtc(_filePath)
			Dim json As String
			Using stream As New FileStream(_filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
				Using reader As New StreamReader(stream)
					json = reader.ReadToEnd()
				End Using
			End Using

			Dim entries = New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(json)
			If entries IsNot Nothing Then
				For Each entry In entries
					Dim item As New PresenterPropertyCache.CacheItem
					item.LastWritten = DateTime.Parse(CStr(entry("LastWritten")), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
					Dim values = TryCast(entry("Values"), IDictionary(Of String, Object))
					If values IsNot Nothing Then
						For Each value In values
							item.Values(value.Key) = value.Value
						Next
					End If
					result(New PresenterPropertyCache.Key(CStr(entry("PartName")), CStr(entry("PresenterName")))) = item
				Next
			End If

			_knownWriteTime = writeTime
			Return result
		End Function

		Private Sub WriteFile(cacheItems As IDictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem))
			Dim entries As New List(Of Dictionary(Of String, Object))
			For Each pair In cacheItems
				entries.Add(New Dictionary(Of String, Object) From {
					{"PartName", pair.Key.PartName},
					{"PresenterName", pair.Key.PresenterName},
					{"LastWritten", pair.Value.LastWritten.ToString("o", CultureInfo.InvariantCulture)},
					{"Values", pair.Value.Values}})
			Next

			Directory.CreateDirectory(Path.GetDirectoryName(_filePath))
			File.WriteAllText(_filePath, New JavaScriptSerializer().Serialize(entries))
			_knownWriteTime = File.GetLastWriteTimeUtc(_filePath)
		End Sub
	End Class
End Namespace
