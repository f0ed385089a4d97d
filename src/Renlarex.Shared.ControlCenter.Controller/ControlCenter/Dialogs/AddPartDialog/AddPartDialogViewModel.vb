' Holds the state the add-part dialog binds to: the title for the new part, the target page,
' whether to insert it in a new column, the available parts and the selected item. The page
' choices are built once in the constructor from HostSettings, and SelectedPage is also copied
' onto the selected PartInfoItem. PartHasLivePreview tells the view whether to load the selected
' part or show a static image, and Validate supplies the error text for an empty title.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Logging

Namespace ControlCenter.Dialogs.AddPartDialog
Friend Class AddPartDialogViewModel
    Inherits ViewModelBase

    Dim _partTitle As String
    ''' <summary>
    ''' Keys are page indexes and values are page titles; key 0 is always the current page.
    ''' </summary>
    Dim _availablePages As IDictionary
    Dim _selectedPage As Integer
    Dim _insertInNewColumn As Boolean
    Dim _availablePartsList As ObservableCollection(Of PartInfoItem)
    Dim _selectedPartInfo As PartInfoItem

    Public Sub New(pagesInfo As HostSettings)
        InitAvailablePages(pagesInfo)
    End Sub

    Public Property PartTitle As String
        Get
            Return _partTitle
        End Get
        Set(value As String)
            _partTitle = value
            OnPropertyChanged("PartTitle")
        End Set
    End Property

    Public ReadOnly Property AvailablePages As IDictionary
        Get
            Return _availablePages
        End Get
    End Property

    Public Property SelectedPage As Integer
        Get
            Return _selectedPage
        End Get
        Set(value As Integer)
            _selectedPage = value
            ' The chosen page is also copied onto the selected item, when one exists.
            If _selectedPartInfo IsNot Nothing Then
                _selectedPartInfo.SelectedPage = value
            End If
            OnPropertyChanged("SelectedPage")
        End Set
    End Property

    Public Property InsertInNewColumn As Boolean
        Get
            Return _insertInNewColumn
        End Get
        Set(value As Boolean)
            _insertInNewColumn = value
            OnPropertyChanged("InsertInNewColumn")
        End Set
    End Property

    Public Property AvailablePartsList As ObservableCollection(Of PartInfoItem)
        Get
            Return _availablePartsList
        End Get
        Set(value As ObservableCollection(Of PartInfoItem))
            _availablePartsList = value
            OnPropertyChanged("AvailablePartsList")
        End Set
    End Property

    Public Property SelectedPartInfo As PartInfoItem
        Get
            Return _selectedPartInfo
        End Get
        Set(value As PartInfoItem)
            _selectedPartInfo = value
            OnPropertyChanged("SelectedPartInfo")
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when no item is selected, so callers need not check SelectedPartInfo first.
    ''' </summary>
    Public ReadOnly Property SelectedPart As Part
        Get
            If SelectedPartInfo Is Nothing Then
                Return Nothing
            End If

            Return SelectedPartInfo.PartInfo
        End Get
    End Property

    Public ReadOnly Property PartHasLivePreview() As Boolean
        Get
            ' Without a selected item, or without part info for the list check, there is no live preview.
            Return SelectedPartInfo IsNot Nothing AndAlso (SelectedPartInfo.PartType = Enumerations.PartType.Chart OrElse (SelectedPart IsNot Nothing AndAlso SelectedPart.Type = Enumerations.PartType.List))
        End Get
    End Property

    ''' <summary>
    ''' If pagesInfo is Nothing, reading Pages throws and the error is logged, which leaves only the
    ''' current-page entry.
    ''' </summary>
    Private Sub InitAvailablePages(pagesInfo As HostSettings)
        Try
            _availablePages = New Dictionary(Of Integer, String)()
            _availablePages.Add(0, My.Resources.Resources.CurrentPage)

            ' counter tracks each page's 1-based position, and it also advances for pages that
            ' were skipped.
            Dim counter As Integer = 1
            If pagesInfo.Pages IsNot Nothing Then

                For Each pageInfo In pagesInfo.Pages
                    ' A page whose Index is 0 takes its 1-based position instead. For example,
                    ' Indexes 0, 0 and 5 become keys 1, 2 and 5. A page whose key is already
                    ' taken is skipped, and the pages after it are still added.
                    Dim key As Integer = If(pageInfo.Index <> 0, pageInfo.Index, counter)
                    If Not _availablePages.Contains(key) Then
                        _availablePages.Add(key, pageInfo.Title)
                    End If
                    counter += 1
                Next
                
            End If

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "InitAvailablePages")

        End Try
    End Sub

    ''' <summary>
    ''' Only PartTitle is checked: Nothing means valid, and every other property always passes.
    ''' </summary>
    Protected Overrides Function Validate(propertyName As String) As String
        If String.Equals(propertyName, "PartTitle") AndAlso String.IsNullOrEmpty(PartTitle) Then
            Return My.Resources.Resources.PleaseEnterValidValue
        End If

        Return Nothing
    End Function
End Class
End Namespace
