' Keeps recently used values per resource and field in a cache reached through one lazily created
' instance. A new value goes to the front of its list, an existing equal entry is moved rather
' than duplicated, and once a list is full it holds at most 15 entries. NewItemCount counts the
' leading entries that were added or moved up from behind that count, and GetRecentLists exports
' only those. Lists supplied by a loader are merged into a fresh item and stored in the cache, and
' then the caller's save delegate runs.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Tools

Namespace [Shared].RecentList
	''' <summary>
	''' Singleton-Klasse zur Verwaltung der "Zuletzt ..."-Listen.
	''' </summary>
	Public Class RecentListManager
		Private ReadOnly _isLoadingRecentlist As New SimpleCountMonitor()
		Private ReadOnly _cache As New RecentListCache()

		''' <summary>
		''' Lazy with default settings builds the instance once, on the first access to Instance,
		''' even under concurrent calls.
		''' </summary>
		Private Shared ReadOnly LazyInstance As New Lazy(Of RecentListManager)(Function() New RecentListManager())
		Public Shared ReadOnly Property Instance As RecentListManager
			Get
				Return LazyInstance.Value
			End Get
		End Property
		Private Sub New()

		End Sub

		''' <summary>
		''' Fügt einen Eintrag zu der gegebenen <paramref name="partName">Resource</paramref>, <paramref name="fieldName">Schlüssel</paramref> und <paramref name="value">Wert</paramref> hinzu.
		''' </summary>
		Public Sub AddToRecentList(partName As String, fieldName As String, value As String, displayColumns As List(Of String))
			Dim cacheItem = _cache.GetOrAddResource(partName).GetOrAddItem(fieldName, Function(key) CreateItem(partName, key))
			MergeValueToRecentList(cacheItem, displayColumns, value)
		End Sub

		''' <summary>
		''' Entnimmt aus dem Cache die Recentlists und gibt diese als Transportobjekt zurück.
		''' </summary>
		Public Function GetRecentLists(Optional partName As String = Nothing) As ShortRecentLists
			Dim rl As New ShortRecentLists

			' Lists with NewItemCount 0 are skipped. Of the others, only the first NewItemCount
			' entries are exported; for example, a count of 2 on [A,B,C] exports A and B.
			For Each cacheItem In _cache.GetRecentLists(partName)
				If cacheItem IsNot Nothing AndAlso cacheItem.NewItemCount > 0 Then
					Dim srl As New ShortRecentList
					srl.Resource = cacheItem.Resource
					srl.Name = cacheItem.Name
					Dim count = cacheItem.NewItemCount
					For Each recentListCacheItem In cacheItem.Values
						If count <= 0 Then
							Exit For
						End If
						Dim srle As ShortRecentListEntry = New ShortRecentListEntry With {.Key = recentListCacheItem.Key}
						' The third display column is the key extension, the same column
						' MergeValueToRecentList uses to tell apart entries with equal keys.
						If recentListCacheItem.Value IsNot Nothing AndAlso recentListCacheItem.Value.Count > 2 Then
							srle.KeyExtension = recentListCacheItem.Value(2)
						End If
						srl.RecentListEntries.Add(srle)
						count -= 1
					Next recentListCacheItem
					rl.Add(srl)
				End If
			Next cacheItem
			Return rl
		End Function

		''' <summary>
		''' Leert die Liste oder (wenn <paramref name="partName"/> angegeben) die Liste der Resource.
		''' </summary>
		Public Sub ResetRecentListsCache(Optional partName As String = Nothing)
			If partName IsNot Nothing Then
				_cache.GetOrAddResource(partName).Clear()
			Else
				_cache.Clear()
			End If
		End Sub

		''' <summary>
		''' Ermittelt die RecentList über <see cref="GetOrAddRecentListInternAsync"/> und speichert anschließend die RecentLists.
		''' </summary>
		Public Async Function GetOrAddRecentListAsync(resource As String, name As String, dataClassFilterValues As String, getRecentList As Func(Of Task(Of List(Of KeyValuePair(Of String, List(Of String))))), saveRecentLists As Func(Of Task)) As Task(Of List(Of KeyValuePair(Of String, List(Of String))))
			' saveRecentLists runs only when the loader returned a non-empty list; otherwise
			' Nothing is returned and nothing is saved.
			Dim item = Await GetOrAddRecentListInternAsync(resource, name, dataClassFilterValues, getRecentList)

			' Speichern der neuen Werte
			If item IsNot Nothing Then
				Await saveRecentLists()
				Return item.Values
			End If
			Return Nothing
		End Function

		Private Async Function GetOrAddRecentListInternAsync(resourceName As String, key As String, dataClassFilterValues As String, getRecentList As Func(Of Task(Of List(Of KeyValuePair(Of String, List(Of String)))))) As Task(Of RecentListCacheItem)
			' The guard lowers the counter on exit, also when the loader throws.
			Using _isLoadingRecentlist.EnterWithSafeDisposable()
				Dim recentLists = Await getRecentList()
				If recentLists Is Nothing OrElse Not recentLists.Any() Then
					Return Nothing
				End If

				' Erzeugt und populiert eine neue Recentlist und fügt diese hinzu
				Dim recentList = CreateItem(resourceName, key)
				' The loaded list is merged into an empty item, so duplicates collapse, the
				' 15-entry cap applies, and NewItemCount is counted as it is for added values.
				MergeRecentList(recentList, New RecentListCacheItem(resourceName, key, recentLists))
				Return _cache.AddOrUpdateItem(recentList, True)
			End Using
		End Function

		Private Shared Sub MergeRecentList(destination As RecentListCacheItem, source As RecentListCacheItem)
			' Walks backwards because each merge inserts at index 0, so a source [A,B,C] ends as
			' [A,B,C] rather than reversed.
			For i As Integer = source.Values.Count - 1 To 0 Step -1
				MergeValueToRecentList(destination, source.Values(i).Value, source.Values(i).Key)
			Next
		End Sub

		Private Function CreateItem(ByVal resource As String, ByVal key As String) As RecentListCacheItem
			Return New RecentListCacheItem(resource, key, New List(Of KeyValuePair(Of String, List(Of String))))
		End Function

		''' <summary>
		''' Logik zur Manipulation der RecentList
		''' </summary>
		Private Shared Sub MergeValueToRecentList(ByVal recentList As RecentListCacheItem, displayColumns As List(Of String), ByVal value As String)
			' With more than two display columns, an entry matches only if both its key and its
			' third column are equal; otherwise the key alone matches. Example: [A,B,C] with
			' NewItemCount 1; adding C (index 2) gives [C,A,B] and a count of 2, and adding A next
			' (index 1) gives [A,C,B] with the count staying at 2.
			Dim odListIndex As Integer
			Dim isDisplayColumnsPopulated As Boolean
			If displayColumns IsNot Nothing AndAlso displayColumns.Count > 2 Then
				odListIndex = recentList.Values.FindIndex(Function(item)
																Return item.Key = value AndAlso item.Value IsNot Nothing AndAlso item.Value.Count > 2 AndAlso item.Value(2) = displayColumns(2)
															End Function)
				isDisplayColumnsPopulated = String.IsNullOrEmpty(displayColumns(1)) And (displayColumns.Count <= 3 OrElse String.IsNullOrEmpty(displayColumns(3)))
			Else
				odListIndex = recentList.Values.FindIndex(Function(item) item.Key = value)
				isDisplayColumnsPopulated = displayColumns Is Nothing OrElse displayColumns.Count < 2 OrElse String.IsNullOrEmpty(displayColumns(1))
			End If
			' If the match is already first and the flag is set, the list stays as it is;
			' otherwise even a first entry is replaced, so its new display columns are kept.
			If odListIndex = 0 AndAlso isDisplayColumnsPopulated Then
				Return
			End If

			If odListIndex >= 0 Then
				recentList.Values.RemoveAt(odListIndex)
			ElseIf recentList.Values.Count >= 15 Then
				recentList.Values.RemoveAt(recentList.Values.Count - 1)
			End If
			recentList.Values.Insert(0, New KeyValuePair(Of String, List(Of String))(value, displayColumns))
			If odListIndex < 0 OrElse odListIndex >= recentList.NewItemCount Then
				recentList.NewItemCount += 1
			End If
		End Sub
	End Class
End Namespace
