' Wraps one Part as an entry in the add-part dialog's list, exposing its description, group, type
' and an editable title. The title is stored raw and read back with its placeholders replaced.
' IsTitleChanged records that the title was edited, while OriginalTitle keeps the part's own
' title. GroupTitle looks the group up in a named cache, and SelectedPage carries the page chosen
' for this part.
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace ControlCenter
Friend Class PartInfoItem
    Inherits ViewModelBase

    Dim _partMetadata As Part
    Dim _selectedPage As Integer
    Dim _title As String
    Dim _originalTitle As String
    Dim _isTitleChanged As Boolean

    ''' <summary>
    ''' partInfo must not be Nothing, since its Title is read here.
    ''' </summary>
    Public Sub New(partInfo As Part)
        _partMetadata = partInfo
        _title = partInfo.Title
        _originalTitle = partInfo.Title
    End Sub

    Public ReadOnly Property PartInfo As Part
        Get
            Return _partMetadata
        End Get
    End Property

    Public Property PartTitle As String
        Get
            ' Reads return the display form, so a raw title of "Orders ($[RecordCount])" reads as
            ' "Orders (...)", and writing that value back stores the replaced text.
            Return ReplaceTitlePlaceholders(_title)
        End Get

        Set(value As String)
            _title = value
            ' The flag is set on every assignment, even when the new value equals the old one.
            Me.IsTitleChanged = True
        End Set
    End Property

    Public Property OriginalTitle As String
        Get
            Return _originalTitle
        End Get
        Set(value As String)
            _originalTitle = value
        End Set
    End Property

    Public Property IsTitleChanged As Boolean
        Get
            Return _isTitleChanged
        End Get
        Set(value As Boolean)
            _isTitleChanged = value
        End Set
    End Property

    Public ReadOnly Property PartDescription As String
        Get
            Return _partMetadata.Description
        End Get
    End Property

    Public ReadOnly Property GroupName As String
        Get
            Return _partMetadata.GroupName
        End Get
    End Property

    Public ReadOnly Property GroupTitle As String
        Get
            Dim cache = NamedMemoryCache(Of Group).Create("PartGroups")

            ' An empty cache and a missing entry both give an empty title, which sorts first in
            ' the dialog's list.
            If cache.Count = 0 Then
                Return String.Empty
            End If

            ' The key joins three fields with dots; for example, GroupName "Sales", PartnerId 3
            ' and PackageId 7 give "Sales.3.7".
            Dim group = cache.Get(String.Join(".", _partMetadata.GroupName, _partMetadata.PartnerId, _partMetadata.PackageId))

            If group Is Nothing Then
                Return String.Empty
            End If

            Return group.Title
        End Get
    End Property

    Public ReadOnly Property PartType As PartType
        Get
            Return _partMetadata.Type
        End Get
    End Property

    Public Property SelectedPage As Integer
        Get
            Return _selectedPage
        End Get
        Set(value As Integer)
            _selectedPage = value
        End Set
    End Property

    Protected Overrides Function Validate(propertyName As String) As String
        ' Placeholder replacement never empties a non-empty title, so this fails only when the raw
        ' title is Nothing or empty.
        If String.Equals(propertyName, "PartTitle") AndAlso String.IsNullOrEmpty(PartTitle) Then
            Return My.Resources.Resources.PleaseEnterValidValue
        End If

        Return Nothing
    End Function

    Private Function ReplaceTitlePlaceholders(title As String) As String
        If String.IsNullOrEmpty(title) Then
            Return String.Empty
        End If


        Dim res As String = title
        ' Only $[RecordCount] is replaced, and each of its occurrences becomes three dots.
        If res.Contains("$[RecordCount]") Then
            res = res.Replace("$[RecordCount]", "...")
        End If

        Return res
    End Function

End Class
End Namespace
