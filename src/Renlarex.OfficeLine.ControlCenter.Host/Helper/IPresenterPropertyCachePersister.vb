' Declares a persister contract with a FetchRequired flag and Read, Fetch and Clear operations on
' keyed presenter property cache items.
Namespace Helper
Friend Interface IPresenterPropertyCachePersister

    ReadOnly Property FetchRequired As Boolean

    Sub Read(localItems As IDictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem))

    Sub Fetch(cacheItems As IDictionary(Of PresenterPropertyCache.Key, PresenterPropertyCache.CacheItem))

    Sub Clear()
End Interface
End Namespace
