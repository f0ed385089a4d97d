' Holds one bindable combo-box entry for an indexed data field: a display value, an extended
' value, a key, a normalized key, a search text, an image source, two flags and a dictionary of
' reference fields. Every property except IsExtensibleEntry stores through ViewModelBase.SetValue
' with its own name. Equality compares every backing field, and the dictionary by content through
' DictionaryEqualityComparer. GetHashCode returns a constant so that it stays consistent with that
' field-wise Equals.
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls
Public Class DataFieldComboBoxEntry
    Inherits ViewModelBase

    Private _indexedValue As String
    Private _indexedValueExt As String
    Private _indexedKey As String
    Private _indexedNormalizedKey As String
    Private _indexedSearch As String
    Private _imageSource As Object
    Private _isImageValue As Boolean
    Private _isExtensibleEntry As Boolean

    Private _dataReferenceFields As Dictionary(Of String, Object)

    Public Property IndexedValue() As String
        Get
            Return _indexedValue
        End Get
        Set(value As String)
            SetValue(_indexedValue, value, "IndexedValue")
        End Set
    End Property

    Public Property IndexedValueExt() As String
        Get
            Return _indexedValueExt
        End Get
        Set(value As String)
            SetValue(_indexedValueExt, value, "IndexedValueExt")
        End Set
    End Property

    Public Property IndexedKey() As String
        Get
            Return _indexedKey
        End Get
        Set(value As String)
            ' One-character keys are interned so that the many entries sharing a one-letter key
            ' use a single string instance. Nothing and longer strings are stored unchanged.
            If value IsNot Nothing AndAlso value.Length = 1 Then
                value = String.Intern(value)
            End If
            SetValue(_indexedKey, value, "IndexedKey")
        End Set
    End Property

    Public Property IndexedNormalizedKey() As String
        Get
            Return _indexedNormalizedKey
        End Get
        Set(value As String)
            If value IsNot Nothing AndAlso value.Length = 1 Then
                value = String.Intern(value)
            End If
            SetValue(_indexedNormalizedKey, value, "IndexedNormalizedKey")
        End Set
    End Property

    Public Property IndexedSearch() As String
        Get
            Return _indexedSearch
        End Get
        Set(value As String)
            SetValue(_indexedSearch, value, "IndexedSearch")
        End Set
    End Property

    Public Property ImageSource() As Object
        Get
            Return _imageSource
        End Get
        Set(value As Object)
            SetValue(_imageSource, value, "ImageSource")
        End Set
    End Property

    Public Property IsImageValue() As Boolean
        Get
            Return _isImageValue
        End Get
        Set(value As Boolean)
            SetValue(_isImageValue, value, "IsImageValue")
        End Set
    End Property

    Public Property IsExtensibleEntry() As Boolean
        Get
            Return _isExtensibleEntry
        End Get
        Set(value As Boolean)
            ' Unlike the other properties, this setter writes the field directly, so changing the
            ' flag raises no property-change notification.
            _isExtensibleEntry = value
        End Set
    End Property

    Public Property DataReferenceFields() As Dictionary(Of String, Object)
        Get
            Return _dataReferenceFields
        End Get
        Set(value As Dictionary(Of String, Object))
            SetValue(_dataReferenceFields, value, "DataReferenceFields")
        End Set
    End Property

    ''' <summary>
    ''' Reads the backing fields rather than the properties. Strings use String.Equals, the image
    ''' uses Object.Equals, and the reference dictionaries are compared by content. The other
    ''' argument must not be Nothing; the public overload checks that before calling.
    ''' </summary>
    Protected Overloads Function Equals(other As DataFieldComboBoxEntry) As Boolean
        Return String.Equals(_indexedValue, other._indexedValue) AndAlso
               String.Equals(_indexedValueExt, other._indexedValueExt) AndAlso
               String.Equals(_indexedKey, other._indexedKey) AndAlso
               String.Equals(_indexedNormalizedKey, other._indexedNormalizedKey) AndAlso
               String.Equals(_indexedSearch, other._indexedSearch) AndAlso
               Object.Equals(_imageSource, other._imageSource) AndAlso
               _isImageValue.Equals(other._isImageValue) AndAlso
               _isExtensibleEntry.Equals(other._isExtensibleEntry) AndAlso
               DictionaryEqualityComparer.Default.Equals(DirectCast(_dataReferenceFields, IDictionary), DirectCast(other._dataReferenceFields, IDictionary))
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        If Object.ReferenceEquals(Nothing, obj) Then Return False
        If Object.ReferenceEquals(Me, obj) Then Return True
        ' The runtime types must match exactly, so an instance of a derived class never equals a
        ' base-class instance even when all fields agree.
        If obj.GetType() IsNot Me.GetType() Then Return False
        Return Equals(DirectCast(obj, DataFieldComboBoxEntry))
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' A constant hash means any two equal entries always hash alike, whatever their mutable
        ' fields hold. It also places every entry in the same bucket of a hash-based collection,
        ' where lookups then fall back to calling Equals on each entry.
        Return 0
    End Function
End Class
End Namespace
