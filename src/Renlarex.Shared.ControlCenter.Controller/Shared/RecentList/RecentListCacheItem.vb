' Holds one recent list: the part and list names that RecentListCache uses as its two keys, and
' the values as pairs of a key and a list of strings. It also holds fields the cache and its
' callers set later: whether the list came from the server, a new-item count and a filter string.
Imports System.Collections.Generic

Namespace [Shared].RecentList
    Friend Class RecentListCacheItem
        ''' <summary>
        ''' Stored and returned as the same List instance, so changes made through Values change
        ''' this item.
        ''' </summary>
        Private ReadOnly _values As List(Of KeyValuePair(Of String, List(Of String)))
        Private ReadOnly _resource As String
        Private ReadOnly _name As String
        Private _IsReadFromServer As Boolean
        Private _NewItemCount As Integer
        Private _DataClassFilterValues As String

        Friend Sub New(resource As String, name As String, values As List(Of KeyValuePair(Of String, List(Of String))))
            _name = name
            _values = values
            _resource = resource
            ' New lists start as local; AddOrUpdateItem overwrites this flag on every store.
            IsReadFromServer = False
            ' Starts as an empty string, not Nothing, so readers can use it without a null check.
            DataClassFilterValues = ""
        End Sub

        Friend ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Friend ReadOnly Property Values As List(Of KeyValuePair(Of String, List(Of String)))
            Get
                Return _values
            End Get
        End Property

        ''' <summary>
        ''' Used as the first-level key in RecentListCache, with Name as the second.
        ''' </summary>
        Friend ReadOnly Property Resource As String
            Get
                Return _resource
            End Get
        End Property

        Friend Property IsReadFromServer As Boolean
            Get
                Return _IsReadFromServer
            End Get
            Set(value As Boolean)
                _IsReadFromServer = value
            End Set

        End Property

        ''' <summary>
        ''' Plain storage that starts at 0.
        ''' </summary>
        Public Property NewItemCount As Integer
            Get
                Return _NewItemCount
            End Get

            Set(value As Integer)
                _NewItemCount = value
            End Set
        End Property

        Friend Property DataClassFilterValues As String
            Get
                Return _DataClassFilterValues
            End Get
            Set(value As String)
                _DataClassFilterValues = value
            End Set
        End Property
    End Class
End Namespace
