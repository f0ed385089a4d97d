' Builds the view model for one page of a selection part: the page title, the field item view
' models placed on that page, and whether any of them is mandatory. InitializePageView must run
' after construction to fill FieldItems. It numbers tab stops through a counter passed by
' reference, so pages initialized one after another continue each other's numbering.
' GetMasterDetailParameter later gathers the master-detail parameters of all kept field items, and
' MandatoryText turns the mandatory flag into a hint for the page.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Selection.View
    Friend Class SelectionPartPageViewModel
        Inherits ViewModelBase

        Private ReadOnly _page As DataPartPage
        Private ReadOnly _mainViewModel As SelectionPartViewModel
        ''' <summary>
        ''' Set by InitializePageView as soon as one field of this page is mandatory and never
        ''' cleared afterwards; MandatoryText reads it.
        ''' </summary>
        Private _hasMandantoryFields As Boolean = False
        Private _fieldItems As New ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)


        Public Sub New(ByVal mainViewModel As SelectionPartViewModel, ByVal selPage As DataPartPage)
            _mainViewModel = mainViewModel
            _page = selPage
        End Sub

        ''' <summary>
        ''' If the page is Nothing, the title stays unset and no items are built. If selPart or its
        ''' Fields is Nothing, the title is set but FieldItems stays empty.
        ''' </summary>
        Public Sub InitializePageView(ByVal host As IHost, ByVal selPart As SelectionPart, ByRef tabOrder As Integer, ByVal allowUserStoreValue As Boolean)
            If _page Is Nothing Then
                Exit Sub
            End If

            PageTitle = _page.Title

            If selPart IsNot Nothing Then
                If selPart.Fields Is Nothing Then
                    Exit Sub
                End If

                'Loop Through all Fields
                For Each fld As SelectionPartField In (From x In selPart.Fields Where x.PageName = _page.Name Order By x.Position)
                    ' This writes onto the shared field metadata itself, before the item view
                    ' model below is built from it.
                    fld.AllowUserStoreValue = allowUserStoreValue

                    If fld.IsMandatory Then
                        _hasMandantoryFields = True
                    End If

                    'Need to set the DataClass
                    If Not String.IsNullOrEmpty(fld.DataClassFullName) Then
                        ' Fields with an empty DataClassFullName keep whatever DataClass they
                        ' already had.
                        fld.DataClass = selPart.DataClasses.TryGetItem(fld.DataClassFullName)
                    End If

                    ' The item gets the current tabOrder, and the counter only advances when the
                    ' item is kept. Starting at 5 with three fields where the second has no data
                    ' fields, the kept items get 5 and 6, and the caller sees 7.
                    Dim fieldItem As New SelectionPartFieldItemViewModel(_mainViewModel, fld, tabOrder)
                    'Es braucht min. ein Datenfeld
                    If fieldItem.MyDataFields.Count > 0 Then
                        FieldItems.Add(fieldItem)
                        tabOrder += 1
                    End If

                Next
            End If
        End Sub

        ''' <summary>
        ''' Concatenates each item's parameters in FieldItems order into one new collection.
        ''' </summary>
        Public Function GetMasterDetailParameter() As NamedParameters
            Dim nps As New NamedParameters

            If FieldItems IsNot Nothing Then
                For Each item In FieldItems
                    nps.AddRange(item.GetMasterDetailParameters)
                Next
            End If

            Return nps
        End Function

#Region "Public Properties"



        Public Property FieldItems As ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel)
            Get
                Return _fieldItems
            End Get
            Set(value As ObjectModel.ObservableCollection(Of SelectionPartFieldItemViewModel))
                SetValue(_fieldItems, value, NameOf(FieldItems))
            End Set
        End Property

        Public Property PageTitle As String
            Get
                Return _pageTitle
            End Get
            Set(value As String)
                SetValue(_pageTitle, value, NameOf(PageTitle))
            End Set
        End Property
        Private _pageTitle As String

        Public Property HasError As Boolean
            Get
                Return _hasError
            End Get
            Set(value As Boolean)
                SetValue(_hasError, value, NameOf(HasError))
            End Set
        End Property

        Private _hasError As Boolean

#End Region

        ''' <summary>
        ''' Yields "(* " plus the resource text plus ")" when any field on the page is mandatory,
        ''' otherwise an empty string.
        ''' </summary>
        Public ReadOnly Property MandatoryText As String
            Get
                If _hasMandantoryFields Then
                    Return "(* " & My.Resources.Resources.IsMandatory & ")"
                End If
                Return String.Empty
            End Get
        End Property
        Private _layout As PartLayout
        ''' <summary>
        ''' The setter notifies with the literal name "Layout", which must stay equal to the
        ''' property name for bindings to update.
        ''' </summary>
        Public Property Layout As PartLayout
            Get
                Return _layout
            End Get
            Set(value As PartLayout)
                _layout = value
                OnPropertyChanged("Layout")
            End Set
        End Property
    End Class

End Namespace
