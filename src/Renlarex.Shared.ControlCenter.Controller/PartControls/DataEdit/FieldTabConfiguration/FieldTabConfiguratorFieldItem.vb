' Holds one row of the tab-stop dialog: the page, group and field titles it shows, the IsTabStop
' value the user edits, and the names the configurator uses to find the field in metadata, subpart
' grids and multi-edit controls. A non-empty SubPartName makes the row a multi-edit column, which
' changes how FieldName is built.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.DataEdit.FieldTabConfiguration
Friend Class FieldTabConfiguratorFieldItem
    Inherits ViewModelBase


    Private _name As String = String.Empty
    Private _fieldTitle As String = String.Empty
    Private _pageTitle As String = ""
    Private _groupTitle As String = ""
    Private _groupAndFieldTitle As String = ""
    Private _isTabStop As Boolean
    Private _SubPartName As String = String.Empty
    Private _SubPartFieldName As String = String.Empty
    Private _internalFieldName As String
    Private _mdeFieldName As String = String.Empty

    ''' <summary>
    ''' A non-empty subPartName turns fieldName into the grid column name. For example, ("A", "B",
    ''' "C", …) gives MDEFieldName "C" and FieldName "A.B.C". With an empty subPartName, FieldName
    ''' is fieldName unchanged and MDEFieldName stays empty.
    ''' </summary>
    Public Sub New(subPartName As String, subPartFieldName As String, fieldName As String, internalFieldName As String, pageTitle As String, groupTitle As String, fieldTitle As String, isTabStop As Boolean)
        Me.SubPartName = subPartName
        Me.SubPartFieldName = subPartFieldName
        Me.InternalFieldName = internalFieldName

        If subPartName <> String.Empty Then
            _mdeFieldName = fieldName
            _name = subPartName & "." & subPartFieldName & "." & fieldName
        Else
            _name = fieldName
        End If

        _fieldTitle = fieldTitle
        _pageTitle = pageTitle
        _groupTitle = groupTitle
        ' Joined unconditionally, so an empty group title yields " - " followed by the field
        ' title.
        _groupAndFieldTitle = groupTitle & " - " & fieldTitle

        Me.IsTabStop = isTabStop

        ' IsInitialized is set last, after the IsTabStop setter has already raised its
        ' notification.
        IsInitialized = True
    End Sub

    ''' <summary>
    ''' Passes empty subpart names, which makes the row a plain field with IsMultiDataEditField
    ''' False.
    ''' </summary>
    Public Sub New(fieldName As String, internerFieldName As String, pageTitle As String, groupTitle As String, fieldTitle As String, isTabStop As Boolean)
        Me.New(String.Empty, String.Empty, fieldName, internerFieldName, pageTitle, groupTitle, fieldTitle, isTabStop)
    End Sub

    Public ReadOnly Property FieldName As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property FieldTitle As String
        Get
            Return _fieldTitle
        End Get
    End Property

    Public ReadOnly Property PageTitle As String
        Get
            Return _pageTitle
        End Get
    End Property

    Public ReadOnly Property GroupTitle As String
        Get
            Return _groupTitle
        End Get
    End Property

    Public ReadOnly Property GroupAndFieldTitle As String
        Get
            Return _groupAndFieldTitle
        End Get
    End Property

    Public Property IsTabStop As Boolean
        Get
            Return _isTabStop
        End Get
        Set(value As Boolean)
            _isTabStop = value
            ' Raises a notification so bound views follow the change. The SubPartName and
            ' SubPartFieldName setters raise none.
            OnPropertyChanged("IsTabStop")
        End Set
    End Property

    Public Property SubPartName() As String
        Get
            Return _SubPartName
        End Get
        Set(value As String)
            _SubPartName = value
        End Set
    End Property

    Public Property SubPartFieldName() As String
        Get
            Return _SubPartFieldName
        End Get
        Set(value As String)
            _SubPartFieldName = value
        End Set
    End Property

    Public Property InternalFieldName() As String
        Get
            Return _internalFieldName
        End Get
        Set(value As String)
            _internalFieldName = value
            OnPropertyChanged("InternalFieldName")
        End Set
    End Property

    Public ReadOnly Property MDEFieldName() As String
        Get
            Return _mdeFieldName
        End Get
    End Property

    ''' <summary>
    ''' Derived from SubPartName on each read. Save and IsDirty branch on it to choose between the
    ''' nested-template path and the plain-field path.
    ''' </summary>
    Public ReadOnly Property IsMultiDataEditField() As Boolean
        Get
            Return (SubPartName <> String.Empty)
        End Get
    End Property
End Class

End Namespace
