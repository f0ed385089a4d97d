Imports System.Threading.Tasks
Imports Renlarex.Core.Logging

Namespace Helper

	''' <summary>
	''' Cache für Eigenschaften von Presentern/Parts, z.B. Titel und Größe von Parts.
	''' </summary>
	''' <remarks>
	''' Weitere Eigenschaften lassen sich mit <see cref="SetValue"/> und <see cref="TryGetValue"/> setzen und abfragen.
	''' Das Einlesen und Abrufen übernimmt ein <see cref="IPresenterPropertyCachePersister"/>.
	''' </remarks>
	Public Class PresenterPropertyCache

		''' <summary>
		''' Cache-Item für einen Part-Presenter-Pair. Hält die Eigenschaften
		''' und den Zeitpunkt der letzten Änderung ("LastWritten").
		''' </summary>
		Friend Class CacheItem
			Private ReadOnly _values As Dictionary(Of String, Object)
			Private _lastWritten As DateTime

			Public Sub New()
				' Option keys differing only in case address the same value.
				_values = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
			End Sub

			Public ReadOnly Property Values As Dictionary(Of String, Object)
				Get
					Return _values
				End Get
			End Property

			Public Property LastWritten As DateTime
				Get
					Return _lastWritten
				End Get
				Set(value As DateTime)
					_lastWritten = value
				End Set
			End Property
		End Class

		Public Const InitialCaptionKey As String = "InitialCaption"
		Public Const WidthKey As String = "PartWidth"
		Public Const HeightKey As String = "PartHeight"

		Friend Shared ReadOnly Logger As ILogger = TraceLog.Logger.InContext(NameOf(PresenterPropertyCache))

		' Singleton
		Private Shared Property _current As New Lazy(Of PresenterPropertyCache)(Function() New PresenterPropertyCache)

		''' <summary>
		''' Created on first access; the default Lazy mode is thread-safe, so one instance exists
		''' and the persisted cache is read once, at that first access.
		''' </summary>
		Public Shared ReadOnly Property Current As PresenterPropertyCache
			Get
				Return _current.Value
			End Get
		End Property

		Private ReadOnly _persister As IPresenterPropertyCachePersister
		Private ReadOnly _cache As Dictionary(Of Key, CacheItem)
		Private _changed As Boolean

		Public Sub New()
			' The parameterless constructor always uses the JSON file persister.
			Me.New(New JsonFilePresenterPropertyCachePersister)
		End Sub
		Friend Sub New(persister As IPresenterPropertyCachePersister)
			_persister = persister
			_cache = New Dictionary(Of Key, CacheItem)
			' If reading fails part-way, the cache is emptied so it never holds a partial mix of
			' entries.
			Try
				_persister.Read(_cache)
			Catch ex As Exception
				Logger.WithFuncCtx.LogError("Failed to read presenter property cache: {0}", ex)
				_cache.Clear()
			End Try
		End Sub

		''' <summary>
		''' Benachrichtigt den Cache, der aktuelle Wert der Eigenschaft "InitialCaption"
		''' von Part "partName" ist "caption". (Eigenschaft initial setzen)
		''' </summary>
		Public Sub SetInitialCaption(partName As String, presenter As IHostPresenter, caption As String)
			SetValue(partName, presenter, InitialCaptionKey, caption)
		End Sub

		''' <summary>
		''' Benachrichtigt den Cache, der aktuelle Wert der Eigenschaft "Part width"
		''' von Part "partName" ist "width". (Eigenschaft initial setzen)
		''' </summary>
		Public Sub SetPartWidth(partName As String, presenter As IHostPresenter, width As Double)
			SetValue(partName, presenter, WidthKey, width)
		End Sub

		''' <summary>
		''' Benachrichtigt den Cache, der aktuelle Wert der Eigenschaft "Part height"
		''' von Part "partName" ist "height". (Eigenschaft initial setzen)
		''' </summary>
		Public Sub SetPartHeight(partName As String, presenter As IHostPresenter, height As Double)
			SetValue(partName, presenter, HeightKey, height)
		End Sub

		''' <summary>
		''' Benachrichtigt den Cache, der aktuelle Wert der Eigenschaft <paramref name="optionKey"/>
		''' von Part "partName" ist "value". (Eigenschaft initial setzen)
		''' </summary>
		Public Sub SetValue(Of T)(partName As String, presenter As IHostPresenter, optionKey As String, value As T)
			' The key is built outside the lock; presenter must not be Nothing and partName must
			' not be Nothing (hashing the key throws).
			Dim cacheKey = GetKey(partName, presenter)
			SyncLock _cache
				Dim item As CacheItem = Nothing
				' Creating an empty item already counts as a change, so HasInfos returns True
				' afterwards even if value is Nothing and nothing is stored.
				If _cache.TryGetValue(cacheKey, item) = False Then
					item = New CacheItem
					_cache.Add(cacheKey, item)
					_changed = True
				End If

				' Only reference or nullable values can be Nothing here; a Double is always
				' stored, including NaN.
				If value Is Nothing Then
					' Bei "Nothing" löschen, falls vorhanden
					If item.Values.Remove(optionKey) Then
						item.LastWritten = DateTime.Now
						_changed = True
					End If
				Else
					Dim unchanged As Boolean
					Dim oldVal As Object = Nothing
					unchanged = False
					' The stored value may have another type than T, for example as read by the
					' persister, so it is converted before comparing. If conversion fails, the
					' value counts as changed and is overwritten.
					If item.Values.TryGetValue(optionKey, oldVal) Then
						Try
							unchanged = Object.Equals(value, ConvertTo(Of T)(oldVal, cacheKey, optionKey))
						Catch ex As Exception
							Logger.LogWarning(ex.ToString)
						End Try
					End If


					If unchanged = False Then
						item.Values(optionKey) = value
						' LastWritten moves only when the value really differs.
						item.LastWritten = DateTime.Now
						_changed = True
					End If
				End If
			End SyncLock
		End Sub

		''' <summary>
		''' Gibt zurück, ob Infos für den Part-Presenter-Pair "partName" und "presenter" vorhanden sind.
		''' </summary>
		Public Function HasInfos(partName As String, presenter As IHostPresenter) As Boolean
			Dim cacheKey = GetKey(partName, presenter)
			SyncLock _cache
				Return _cache.ContainsKey(cacheKey)
			End SyncLock
		End Function

		Public Function TryGetInitialCaption(partName As String, presenter As IHostPresenter) As String
			' The typed Nothing fixes T as String; a missing caption yields Nothing.
			Return TryGetValue(partName, presenter, InitialCaptionKey, DirectCast(Nothing, String))
		End Function

		Public Function TryGetPartWidth(partName As String, presenter As IHostPresenter) As Double
			' NaN means "no width stored"; test with Double.IsNaN, since NaN = NaN is False.
			Return TryGetValue(partName, presenter, WidthKey, Double.NaN)
		End Function

		Public Function TryGetPartHeight(partName As String, presenter As IHostPresenter) As Double
			Return TryGetValue(partName, presenter, HeightKey, Double.NaN)
		End Function

		''' <summary>
		''' Holt, falls im Cache vorhanden, den gültigen Wert für die Option "optionKey" 
		''' des Part-Presenter-Paares "partName"-"presenter". Falls nicht, wird "defaultVal"
		''' zurückgegeben.
		''' </summary>
		Public Function TryGetValue(Of T)(partName As String, presenter As IHostPresenter, optionKey As String, defaultVal As T) As T
			' Conversion errors are logged and the default returned, so callers never see an
			' exception from a bad stored value.
			Try
				Return GetValue(partName, presenter, optionKey, defaultVal)
			Catch ex As Exception
				Logger.LogWarning(ex.ToString)
				Return defaultVal
			End Try
		End Function

		Private Function GetValue(Of T)(partName As String, presenter As IHostPresenter, optionKey As String, defaultVal As T) As T
			Dim cacheKey = GetKey(partName, presenter)
			SyncLock _cache
				Dim item As CacheItem = Nothing
				If _cache.TryGetValue(cacheKey, item) Then
					Dim val As Object = Nothing
					If item.Values.TryGetValue(optionKey, val) Then
						Return ConvertTo(Of T)(val, cacheKey, optionKey)
					End If
				End If
			End SyncLock
			Return defaultVal
		End Function

		Private Function ConvertTo(Of T)(oldVal As Object, cacheKey As Key, optionKey As String) As T
			Try
				' Converts values of another type, for example a stored Long 300 to Double 300.0.
				' String values are converted with the current thread culture.
				If TypeOf oldVal Is T = False Then
					oldVal = Convert.ChangeType(oldVal, GetType(T))
				End If

				Return CType(oldVal, T)
			Catch ex As Exception
				Throw New Exception(String.Format("Failed to convert {0}:{1} value {2} to {3}.", cacheKey, optionKey, oldVal, GetType(T).Name), ex)
			End Try
		End Function

		''' <summary>
		''' Only the short type name is used, so all presenters of one type share entries, as do
		''' types of equal name in different namespaces.
		''' </summary>
		Private Function GetKey(partName As String, presenter As IHostPresenter) As Key
			Return New Key(partName, presenter.GetType.Name)
		End Function

		''' <summary>
		''' Asynchron das Lesen des Caches (Persister.Fetch)
		''' </summary>
		Public Function FetchTaskRun() As Task
			' Runs on the thread pool; Fetch holds the cache lock, so setters and getters wait
			' until it ends.
			Return Task.Run(AddressOf Fetch)
		End Function

		''' <summary>
		''' Lesen des Caches (Persister.Fetch)
		''' </summary>
		Public Sub Fetch()
			SyncLock _cache
				' Checked under the lock so two concurrent fetches do not both run.
				If FetchRequired = False Then
					Exit Sub
				End If

				Try
					_persister.Fetch(_cache)
					_changed = False
				Catch ex As Exception
					Logger.WithFuncCtx.LogError("Failed to fetch presenter property cache: {0}", ex)
				End Try
			End SyncLock
		End Sub

		Public ReadOnly Property FetchRequired As Boolean
			Get
				Return _changed OrElse _persister.FetchRequired
			End Get
		End Property

		Public Sub Clear()
			SyncLock _cache
				Try
					' The persister is cleared first; if it throws, the in-memory entries stay as
					' they were.
					_persister.Clear()
					_cache.Clear()
				Catch ex As Exception
					Logger.WithFuncCtx.LogError("Failed to clear presenter property cache: {0}", ex)
				End Try
			End SyncLock
		End Sub

		''' <summary>
		''' Cache-Key. Partname + Presentertyp
		''' </summary>
		Friend Class Key
			Public ReadOnly _partName As String
			Public ReadOnly _presenterName As String

			Private Shared ReadOnly _comparer As StringComparer = StringComparer.OrdinalIgnoreCase

			Public ReadOnly Property PartName As String
				Get
					Return _partName
				End Get
			End Property

			Public ReadOnly Property PresenterName As String
				Get
					Return _presenterName
				End Get
			End Property

			Friend Sub New(partNameIn As String, presenterNameIn As String)
				_partName = partNameIn
				_presenterName = presenterNameIn
			End Sub

			Public Overrides Function ToString() As String
				Return String.Format("{0}-{1}", PartName, PresenterName)
			End Function

			Private Overloads Function Equals(other As Key) As Boolean
				' Must use the same comparer as GetHashCode, or equal keys would land in different
				' buckets.
				If Not _comparer.Equals(PartName, other.PartName) OrElse Not _comparer.Equals(PresenterName, other.PresenterName) Then
					Return False
				End If
				Return True
			End Function

			Public Overrides Function Equals(obj As Object) As Boolean
				If ReferenceEquals(Nothing, obj) Then
					Return False
				End If
				If ReferenceEquals(Me, obj) Then
					Return True
				End If
				' Exact type match: an instance of a derived type never equals a Key.
				If obj.GetType IsNot Me.GetType Then
					Return False
				End If
				Return Equals(CType(obj, Key))
			End Function

			Public Overrides Function GetHashCode() As Integer
				' XOR is symmetric, so "A"-"B" and "B"-"A" share a hash; Equals still tells them
				' apart.
				Return _comparer.GetHashCode(PartName) Xor _comparer.GetHashCode(PresenterName)
			End Function
		End Class
	End Class
End Namespace
