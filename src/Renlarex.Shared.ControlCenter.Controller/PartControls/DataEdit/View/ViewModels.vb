' Builds the view-model tree of a data edit part below the main DataEditPartViewModel: a
' DataEditPage holds DataEditPageRow objects plus a separate list of detail-area DataEditGroup
' objects, and each group holds DataEditField objects. Construction runs top down: a page or page
' row creates a group, feeds it field metadata through DataEditGroup.AddField, and only then calls
' RecalculateVisibility, so group visibility reflects the fields present at that moment. The
' caption dictionary, duplicate list, sub-part list and task list pass unchanged down that path,
' so all groups filled with the same instances share one duplicate-caption check. Groups and page
' rows follow the main view model's State to set IsAdorned, and pages coordinate selection among
' the main view model's Pages.
Imports System.Collections.ObjectModel
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Input
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.Extensions
Imports Renlarex.OfficeLine.Shared
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.UserDataEdit
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.SharedTypes.Core

Namespace PartControls.DataEdit.View
    ''' <summary>
    ''' View model for one field group, placed either in a page row or in a page's detail area; it
    ''' owns the group's fields and its two button commands.
    ''' </summary>
    Friend Class DataEditGroup
        Inherits ViewModelBase

#Region "Constructors"

        ''' <summary>
        ''' pageRowViewModel is Nothing for groups created by DataEditPage.AddDetailGroup, so code
        ''' using PageRowViewModel must allow for that.
        ''' </summary>
        Public Sub New(metadata As DataPartFieldGroup, mainViewModel As DataEditPartViewModel, pageViewModel As DataEditPage, pageRowViewModel As DataEditPageRow)
            _metadata = metadata

            _mainViewModel = mainViewModel
            _pageViewModel = pageViewModel
            _pageRowViewModel = pageRowViewModel

            ' Fields must exist before AddField or RecalculateVisibility is called, as both use
            ' the collection directly.
            Me.Fields = New ObservableCollection(Of DataEditField)()

            'Basic data
            Me.PageName = metadata.PageName
            Me.Name = metadata.Name
            Me.Title = metadata.Title
            Me.Position = metadata.Position
            ' IsAdorned is not set here; it keeps its default False until the main view model next
            ' reports a State change.
            Me.IsUserDefinedFieldsGroup = metadata.IsUserDefinedFieldsGroup


            'Eventhandlers
            AddHandler mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged

            'Init commands
            InitCommands()
        End Sub

#End Region


#Region "Properties"

        ''' <summary>
        ''' Starts at its default value; it becomes Visible or Collapsed only once
        ''' RecalculateVisibility has run.
        ''' </summary>
        Private _visibility As Visibility
        Public Property Visibility() As Visibility
            Get
                Return _visibility
            End Get
            Set(value As Visibility)
                SetValue(_visibility, value)
            End Set
        End Property

        ''' <summary>
        ''' Read-only, so the group stays tied to the metadata it was created from;
        ''' BasedOnSubElementTitel and BorderStyle read it on every call.
        ''' </summary>
        Private ReadOnly _metadata As DataPartFieldGroup

        Public ReadOnly Property Metadata() As DataPartFieldGroup
            Get
                Return _metadata
            End Get
        End Property

        Private _mainViewModel As DataEditPartViewModel
        Public Property MainViewModel() As DataEditPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataEditPartViewModel)
                SetValue(_mainViewModel, value)
            End Set
        End Property

        Private _pageViewModel As DataEditPage
        Public Property PageViewModel() As DataEditPage
            Get
                Return _pageViewModel
            End Get
            Set(value As DataEditPage)
                SetValue(_pageViewModel, value)
            End Set
        End Property

        Private _pageRowViewModel As DataEditPageRow
        Public Property PageRowViewModel() As DataEditPageRow
            Get
                Return _pageRowViewModel
            End Get
            Set(value As DataEditPageRow)
                SetValue(_pageRowViewModel, value)
            End Set
        End Property

        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                SetValue(_name, value)
            End Set
        End Property

        Private _pagename As String
        Public Property PageName() As String
            Get
                Return _pagename
            End Get
            Set(value As String)
                SetValue(_pagename, value)
            End Set
        End Property

        ''' <summary>
        ''' Not assigned by the constructor; it stays Nothing unless set from outside.
        ''' </summary>
        Private _pageRowName As String
        Public Property PageRowName() As String
            Get
                Return _pageRowName
            End Get
            Set(value As String)
                SetValue(_pageRowName, value)
            End Set
        End Property

        Private _isAdorned As Boolean
        Public Property IsAdorned() As Boolean
            Get
                Return _isAdorned
            End Get
            Set(value As Boolean)
                SetValue(_isAdorned, value)
            End Set
        End Property

        Private _title As String
        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(_title, value)
            End Set
        End Property

        Private _position As Integer
        Public Property Position() As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                SetValue(_position, value)
            End Set
        End Property


        Private _isUserDefinedFieldsGroup As Boolean
        Public Property IsUserDefinedFieldsGroup() As Boolean
            Get
                Return _isUserDefinedFieldsGroup
            End Get
            Set(value As Boolean)
                SetValue(_isUserDefinedFieldsGroup, value)
            End Set
        End Property


        Private _fields As ObservableCollection(Of DataEditField)
        Public Property Fields() As ObservableCollection(Of DataEditField)
            Get
                Return _fields
            End Get
            Set(value As ObservableCollection(Of DataEditField))
                SetValue(_fields, value)
            End Set
        End Property

        Private _button1Command As ICommand
        Public Property Button1Command As ICommand
            Get
                Return _button1Command
            End Get
            Set(ByVal value As ICommand)
                SetValue(_button1Command, value)
            End Set
        End Property
        Private _button2Command As ICommand
        Public Property Button2Command As ICommand
            Get
                Return _button2Command
            End Get
            Set(ByVal value As ICommand)
                SetValue(_button2Command, value)
            End Set
        End Property

        ''' <summary>
        ''' Resolves the title of the data field named by the metadata's LevelBasedOn, falling back
        ''' to that field's Name when its Title is empty, and returns an empty string when
        ''' LevelBasedOn is empty. Example: LevelBasedOn "Article" whose field has no title gives
        ''' the field's Name; the lookup in MainViewModel.DataFields is not guarded, so the named
        ''' field is expected to be present.
        ''' </summary>
        Public Overridable ReadOnly Property BasedOnSubElementTitel() As String
            Get
                Dim result As String = ""
                If Not String.IsNullOrEmpty(_metadata.LevelBasedOn) Then
                    Dim symbolField As DataFieldViewModel = MainViewModel.DataFields(_metadata.LevelBasedOn)
                    result = If(String.IsNullOrEmpty(symbolField.Title), symbolField.Name, symbolField.Title)
                End If

                Return result
            End Get
        End Property
#End Region


#Region "Property changed"

        ''' <summary>
        ''' Raised by the main view model for any property; only State is acted on, keeping
        ''' IsAdorned in step with the dialog state.
        ''' </summary>
        Private Sub ModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            If e.PropertyName.Equals("State") Then
                Me.IsAdorned = SetState()
            End If
        End Sub

#End Region

#Region "Functions"

        ''' <summary>
        ''' Builds one DataEditField from its metadata and registers it with the shared build state.
        ''' A field is added to Fields only if it produced at least one data field; its first data
        ''' field's title then takes part in the case-insensitive duplicate check, and fields with a
        ''' sub-part are collected for later positioning. Nothing metadata is ignored.
        ''' </summary>
        Public Sub AddField(fieldMetadata As DataEditPartField, fieldMetadata2 As DataEditPartField, checkFieldCaptions As Dictionary(Of String, DataEditField), doubleFieldCaptions As List(Of DataEditField), subParts As List(Of DataEditField), uiDispatcher As System.Windows.Threading.Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String), asyncPostInitializeTasks As IList(Of System.Threading.Tasks.Task))
            If fieldMetadata Is Nothing Then
                Return
            End If

            ' Resolves the field's data class by full name from the part's DataClasses before the
            ' DataEditField is built, so the field sees it during construction; when any link in
            ' the chain is Nothing the DataClass is left as it was.
            If _mainViewModel IsNot Nothing AndAlso _mainViewModel.Metadata IsNot Nothing AndAlso CType(_mainViewModel.Metadata, DataPart).DataClasses IsNot Nothing Then
                If Not String.IsNullOrEmpty(fieldMetadata.DataClassFullName) Then
                    fieldMetadata.DataClass = CType(_mainViewModel.Metadata, DataPart).DataClasses.TryGetItem(fieldMetadata.DataClassFullName)
                End If
            End If

            Dim dataEditFieldDoubleCaptions As DataEditField = Nothing

            Dim dataEditField As New DataEditField(fieldMetadata, fieldMetadata2, _mainViewModel, _pageViewModel, Me, uiDispatcher, hiddenFieldsInDxConfig)

            ' Fields without any data field are neither shown nor checked for captions or
            ' sub-parts, but their post-initialize task is still handed over below.
            If dataEditField.MyDataFields.Count > 0 Then
                Fields.Add(dataEditField)

                Try
                    If Not String.IsNullOrEmpty(dataEditField.MyDataFields(0).Title) Then
                        ' Lower-casing makes "Name" and "NAME" collide. The first holder of a
                        ' caption stays in the dictionary; each later match appends both that
                        ' first field and the new one, so with three fields titled "Name" the
                        ' first field appears twice in doubleFieldCaptions: first+second, then
                        ' first+third.
                        Dim key As String = dataEditField.MyDataFields(0).Title.ToLower()
                        If checkFieldCaptions.TryGetValue(key, dataEditFieldDoubleCaptions) Then
                            doubleFieldCaptions.Add(dataEditFieldDoubleCaptions)
                            doubleFieldCaptions.Add(dataEditField)
                        Else
                            'Neu aufnehmen in Dictionary
                            checkFieldCaptions.Add(key, dataEditField)
                        End If
                    End If

                Catch ex As Exception
                    ' A failure here only skips the caption check; the field has already been
                    ' added to Fields and still goes on to the sub-part check.
                    TraceLog.Logger.LogWarning("Failed to get title for field {0}: {1}", fieldMetadata.Name, ex)
                End Try

                'Liste der verfügbaren Teilobjekt auffüllen für spätere Positionierung der Detail- und Config-Seite
                If fieldMetadata.SubPart IsNot Nothing Then
                    subParts.Add(dataEditField)
                End If
            End If

            ' Runs whether or not the field was added, so every created DataEditField hands its
            ' task to the shared list through the AddIfRequired extension.
            asyncPostInitializeTasks.AddIfRequired(dataEditField.AsyncPostInitializeTask)
        End Sub

        ''' <summary>
        ''' Maps the main view model's state to the adorned flag: only Layout gives True; Create,
        ''' Edit and any other value give False.
        ''' </summary>
        Private Function SetState() As Boolean
            Select Case _mainViewModel.State
                Case DialogState.Create
                    Return False
                Case DialogState.Edit
                    Return False
                Case DialogState.Layout
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Runs from the constructor, so both commands exist before any binding can invoke them.
        ''' </summary>
        Private Sub InitCommands()
            Button1Command = New DelegateCommand(AddressOf OnButton1Command)
            Button2Command = New DelegateCommand(AddressOf OnButton2Command)
        End Sub

        ''' <summary>
        ''' Acts only when exactly one non-hidden field is in the group and that field is formatted
        ''' text; it then opens the rich-edit dialog for that field. The command parameter is cast
        ''' straight to a Button, so the view must pass the clicked button as the parameter.
        ''' </summary>
        Private Sub OnButton1Command(sender As Object)
            ' The filter is a deferred query, so each Count or index below evaluates it against
            ' the current Fields again.
            Dim fieldswithbuttons = From f In Fields Where (CType(f.Metadata, DataPartField).Visibility <> Enumerations.Visibility.Hidden)

            If fieldswithbuttons.Count = 1 Then
                Dim richedittextfieldviewmodels = From f In fieldswithbuttons Where CType(f.Metadata, DataPartField).IsFormattedText > 0

                If richedittextfieldviewmodels.Count = 1 Then
                    richedittextfieldviewmodels(0).ShowRichEditDialog(DirectCast(sender, System.Windows.Controls.Button))
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same single-visible-field rule as the first button, but runs a menu function instead: a
        ''' formatted-text field takes priority, otherwise a plain-text field with more than one
        ''' line; its FunctionName is passed to the page's main view model. With no matching field
        ''' nothing happens.
        ''' </summary>
        Private Sub OnButton2Command(parameters As Object)

            Dim fieldswithbuttons = From f In Fields Where (CType(f.Metadata, DataPartField).Visibility <> Enumerations.Visibility.Hidden)

            If fieldswithbuttons.Count = 1 Then
                Dim richedittextfieldviewmodels = From f In fieldswithbuttons Where CType(f.Metadata, DataPartField).IsFormattedText > 0
                Dim plaintextfieldviewmodels = From f In fieldswithbuttons Where CType(f.Metadata, DataPartField).NumberOfLines > 1

                If richedittextfieldviewmodels.Count = 1 Then
                    Dim function_ = CType(richedittextfieldviewmodels(0).Metadata, DataPartField).FunctionName
                    PageViewModel.MainViewModel.ExecuteMenuFunction(function_)
                ElseIf plaintextfieldviewmodels.Count = 1 Then
                    Dim function_ = CType(plaintextfieldviewmodels(0).Metadata, DataPartField).FunctionName
                    PageViewModel.MainViewModel.ExecuteMenuFunction(function_)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Compares against the WPF Visibility enum; Hidden and Collapsed both count as not
        ''' visible.
        ''' </summary>
        Private Function IsDataFieldViewModelVisible(vm As DataFieldViewModel) As Boolean
            Return vm.Visibility = Visibility.Visible
        End Function

        ''' <summary>
        ''' Only the first entry of MyDataFields decides; a field with no data fields counts as
        ''' invisible.
        ''' </summary>
        Private Function IsDataFieldVisible([field] As DataEditField) As Boolean
            If [field].MyDataFields Is Nothing OrElse [field].MyDataFields.Count <= 0 OrElse Not IsDataFieldViewModelVisible([field].MyDataFields(0)) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' The group is shown if at least one field is visible and collapsed otherwise, which
        ''' includes a group with no fields. Callers run this after all AddField calls, since adding
        ''' fields later does not update it.
        ''' </summary>
        Public Sub RecalculateVisibility()
            If _fields.Any(AddressOf IsDataFieldVisible) Then
                Visibility = Visibility.Visible
            Else
                Visibility = Visibility.Collapsed
            End If
        End Sub


#End Region

#Region "XAML bindings"
        'BorderStyle
        Public ReadOnly Property BorderStyle() As DevExpress.Xpf.Docking.GroupBorderStyle
            Get
                ' Defaults to a group box frame and drops the border only when the metadata's
                ' ShowBorder is False.
                Dim result As DevExpress.Xpf.Docking.GroupBorderStyle = DevExpress.Xpf.Docking.GroupBorderStyle.GroupBox   'Default
                If Not _metadata.ShowBorder Then
                    result = DevExpress.Xpf.Docking.GroupBorderStyle.NoBorder
                End If

                Return result
            End Get
        End Property
#End Region


    End Class

    ''' <summary>
    ''' View model for one page of the part: it holds the page rows and detail groups, tracks
    ''' selection, activity and floating state, and raises the notifications of the properties
    ''' derived from them.
    ''' </summary>
    Friend Class DataEditPage
        Inherits ViewModelBase
#Region "Constructors"
        ''' <summary>
        ''' Plain field without change notification; bindings do not see later changes to
        ''' DetailTabPageIndex.
        ''' </summary>
        Private _DetailTabPageIndex As Integer


        Public Property DetailTabPageIndex() As Integer
            Get
                Return _DetailTabPageIndex
            End Get
            Set(ByVal value As Integer)
                _DetailTabPageIndex = value
            End Set
        End Property


        Private _isSelectedPage As Boolean
        ''' <summary>
        ''' The setter assigns the field directly and notifies only the two dependent properties,
        ''' not IsSelectedPage itself, so bindings to IsSelectedPage are not updated by it.
        ''' </summary>
        Public Property IsSelectedPage() As Boolean
            Get
                Return _isSelectedPage
            End Get
            Set(value As Boolean)
                _isSelectedPage = value
                OnPropertyChanged("IsSelectedAndDetailBereichVisible")
                OnPropertyChanged("IsDetailBereichEnabled")
            End Set
        End Property
        ''' <summary>
        ''' Liefert True zurück wenn der Detailbereich nutzbar, also gescrollt werden kann
        ''' </summary>
        Public ReadOnly Property IsDetailBereichEnabled() As Boolean
            Get
                If Not IsSelectedPage AndAlso Not _mainViewModel.IsConfigMode Then
                    Return False
                End If
                Return True
            End Get
        End Property

        Private ReadOnly _metadata As DataPartPage

        Public ReadOnly Property Metadata() As DataPartPage
            Get
                Return _metadata
            End Get
        End Property

        ''' <summary>
        ''' The main view model is stored before anything else because IsDetailBereichEnabled and
        ''' IsActive read it.
        ''' </summary>
        Public Sub New(metadata As DataPartPage, mainViewModel As DataEditPartViewModel)
            _metadata = metadata
            _mainViewModel = mainViewModel

            Me.PageRows = New ObservableCollection(Of DataEditPageRow)()
            Me.DetailGroups = New ObservableCollection(Of DataEditGroup)()

            ' A page at position 0 starts collapsed; this matches ShowInConfig, which is False for
            ' the same pages.
            If metadata.Position = 0 Then
                _isVisible = Visibility.Collapsed
            End If

            Me.Name = metadata.Name
            Me.Title = metadata.Title
            Me.Position = metadata.Position
            Me.Layout = metadata.Layout

            ' Detail area starts visible; the setter also raises the
            ' IsSelectedAndDetailBereichVisible notification.
            Me.DetailVisible = True

            'Init commands
            InitCommands()
        End Sub

#End Region

#Region "Properties"

        Private _isVisible As Visibility = Visibility.Visible
        Public Property IsVisible() As Visibility
            Get
                Return _isVisible
            End Get
            Set(value As Visibility)
                SetValue(_isVisible, value)
            End Set
        End Property

        Private _mainViewModel As DataEditPartViewModel
        Public Property MainViewModel() As DataEditPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataEditPartViewModel)
                SetValue(_mainViewModel, value)
            End Set
        End Property

        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                SetValue(_name, value)
                ' PanelName is derived from Name, so its notification has to follow every Name
                ' change.
                OnPropertyChanged("PanelName")
            End Set
        End Property

        ''' <summary>
        ''' Appends "_Page" to the name, e.g. a page named "Main" gives "Main_Page"; a Nothing name
        ''' gives "_Page".
        ''' </summary>
        Public ReadOnly Property PanelName As String
            Get
                Return Me.Name & "_Page"
            End Get
        End Property

        Private _title As String
        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(_title, value)
            End Set
        End Property

        Private _position As Integer
        Public Property Position() As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                SetValue(_position, value)
            End Set
        End Property


        Private _layout As PartLayout
        Public Property Layout() As PartLayout
            Get
                Return _layout
            End Get
            Set(value As PartLayout)
                SetValue(_layout, value)
            End Set
        End Property

        Private _pageRow As ObservableCollection(Of DataEditPageRow)
        Public Property PageRows() As ObservableCollection(Of DataEditPageRow)
            Get
                Return _pageRow
            End Get
            Set(value As ObservableCollection(Of DataEditPageRow))
                SetValue(_pageRow, value)
            End Set
        End Property


        Private _detailGroups As ObservableCollection(Of DataEditGroup)
        Public Property DetailGroups() As ObservableCollection(Of DataEditGroup)
            Get
                Return _detailGroups
            End Get
            Set(value As ObservableCollection(Of DataEditGroup))
                SetValue(_detailGroups, value)
            End Set
        End Property

        ''' <summary>
        ''' The fields of all groups of the page: those of the page rows, then those of the detail area.
        ''' </summary>
        Public ReadOnly Property Fields As IEnumerable(Of DataEditField)
            Get
                ' Evaluated lazily on each enumeration: groups of all page rows in row order come
                ' first, then the detail groups, and the fields of each group in its own order.
                Return PageRows.SelectMany(Function(row) row.Groups).Concat(DetailGroups).SelectMany(Function(group) group.Fields)
            End Get
        End Property

        ''' <summary>
        ''' Pages with a position above zero are shown and keep their detail visibility in the
        ''' configuration (see DataEditPartControl.SetDetailsState).
        ''' </summary>
        Public ReadOnly Property ShowInConfig As Boolean
            Get
                Return Position > 0
            End Get
        End Property

        Private _detailVisible As Boolean
        Public Property DetailVisible() As Boolean
            Get
                Return _detailVisible
            End Get
            Set(value As Boolean)
                SetValue(_detailVisible, value)

                OnPropertyChanged("IsSelectedAndDetailBereichVisible")
            End Set
        End Property

        ''' <summary>
        ''' True only when the page is selected and its detail area is visible; the setters of both
        ''' inputs raise its notification.
        ''' </summary>
        Public ReadOnly Property IsSelectedAndDetailBereichVisible() As Boolean
            Get
                If Not IsSelectedPage OrElse Not DetailVisible Then
                    Return False
                End If

                Return True
            End Get
        End Property

        Private _isFloating As Boolean
        Public Property IsFloating() As Boolean
            Get
                Return _isFloating
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isFloating, value)
                ' Both button visibilities derive from IsFloating, so both are notified together.
                OnPropertyChanged("FloatingUpButtonVisibility")
                OnPropertyChanged("FloatingDownButtonVisibility")
            End Set
        End Property

        ''' <summary>
        ''' Visible while docked and Collapsed while floating; FloatingDownButtonVisibility is its
        ''' exact opposite, so exactly one of the two is shown.
        ''' </summary>
        Public ReadOnly Property FloatingUpButtonVisibility() As Visibility
            Get
                If IsFloating Then
                    Return Visibility.Collapsed
                Else
                    Return Visibility.Visible
                End If
            End Get
        End Property

        Public ReadOnly Property FloatingDownButtonVisibility() As Visibility
            Get
                If Not IsFloating Then
                    Return Visibility.Collapsed
                Else
                    Return Visibility.Visible
                End If
            End Get
        End Property


        Private _isActive As Boolean
        ''' <summary>
        ''' Activating a page makes it the only selected page among the main view model's Pages: all
        ''' are cleared first, this one included, and then this one is set. Setting False leaves the
        ''' selection unchanged, and with no Pages list selection is not touched.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return _isActive
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isActive, value)

                If value AndAlso _mainViewModel.Pages IsNot Nothing Then
                    For Each page As DataEditPage In _mainViewModel.Pages
                        page.IsSelectedPage = False
                    Next

                    IsSelectedPage = True

                End If
            End Set
        End Property

        Private _isCustomPage As Boolean
        Public Property IsCustomPage() As Boolean
            Get
                Return _isCustomPage
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isCustomPage, value)
            End Set
        End Property

#End Region

#Region "Commands"

        ''' <summary>
        ''' Runs from the constructor so both floating commands exist before the view binds them.
        ''' </summary>
        Private Sub InitCommands()
            FloatingUpCommand = New DelegateCommand(AddressOf OnFloatingUpCommand)
            FloatingDownCommand = New DelegateCommand(AddressOf OnFloatingDownCommand)
        End Sub

        Private _floatingUpCommand As DelegateCommand
        Public Property FloatingUpCommand() As DelegateCommand
            Get
                Return _floatingUpCommand
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_floatingUpCommand, value)
            End Set
        End Property

        Private _floatingDownCommand As DelegateCommand
        Public Property FloatingDownCommand() As DelegateCommand
            Get
                Return _floatingDownCommand
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_floatingDownCommand, value)
            End Set
        End Property

        Private Sub OnFloatingUpCommand(parameters As Object)
            MainViewModel.Presenter.ShowWindowsNotification("Diese Funktion ist noch nicht implementiert.")
        End Sub

        Private Sub OnFloatingDownCommand(parameters As Object)
            MainViewModel.Presenter.ShowWindowsNotification("Diese Funktion ist noch nicht implementiert.")
        End Sub

#End Region

#Region "Functions"
        ''' <summary>
        ''' Creates a detail-area group with no page row, adds it to DetailGroups before filling it,
        ''' and passes each field together with its extension field to AddField. Nothing metadata or
        ''' a missing main view model makes it do nothing; visibility is computed only after all
        ''' fields are in.
        ''' </summary>
        Public Sub AddDetailGroup(groupMetadata As DataPartFieldGroup, fields As IEnumerable(Of DataEditPartField), checkFieldCaptions As Dictionary(Of String, DataEditField), doubleFieldCaptions As List(Of DataEditField), subParts As List(Of DataEditField), uiDispatcher As System.Windows.Threading.Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String), asyncPostInitializeTasks As IList(Of System.Threading.Tasks.Task))
            If groupMetadata Is Nothing Then
                Return
            End If

            If _mainViewModel Is Nothing Then
                Return
            End If

            Dim dataEditGroup As New DataEditGroup(groupMetadata, _mainViewModel, Me, Nothing)
            DetailGroups.Add(dataEditGroup)


            For Each fieldMetadata As DataEditPartField In fields
                ' The extension field is looked up by the name in DataClassExtField among the main
                ' metadata's fields; the first match wins and no match leaves it Nothing.
                Dim fieldMetadata2 As DataEditPartField = Nothing
                If Not String.IsNullOrEmpty(fieldMetadata.DataClassExtField) Then
                    fieldMetadata2 = (From f In MainViewModel.Metadata.Fields Where f.Name = fieldMetadata.DataClassExtField).FirstOrDefault()
                End If
                dataEditGroup.AddField(fieldMetadata, fieldMetadata2, checkFieldCaptions, doubleFieldCaptions, subParts, uiDispatcher, hiddenFieldsInDxConfig, asyncPostInitializeTasks)
            Next

            dataEditGroup.RecalculateVisibility()
        End Sub

#End Region


    End Class

    ''' <summary>
    ''' View model for one row of a page; it holds the row's groups, names itself after its page and
    ''' row number, and follows the main view model's State like a group does.
    ''' </summary>
    Friend Class DataEditPageRow
        Inherits ViewModelBase

#Region "Constructors"

        ''' <summary>
        ''' pageViewModel must not be Nothing because its Name is read at once; the row number is
        ''' fixed for the row's lifetime.
        ''' </summary>
        Public Sub New(mainViewModel As DataEditPartViewModel, pageViewModel As DataEditPage, row As Integer)
            _mainViewModel = mainViewModel
            _pageViewModel = pageViewModel
            _row = row

            Me.PageName = pageViewModel.Name
            ' Builds a per-page unique name, e.g. page "Main" and row 2 give "MainPageRow2"; the
            ' row name changes only if Name is set again.
            Me.Name = PageName & "PageRow" & _row
            Me.Groups = New ObservableCollection(Of DataEditGroup)()

            AddHandler mainViewModel.PropertyChanged, AddressOf ModelPropertyChanged
        End Sub

#End Region

#Region "Properties"

        Private _mainViewModel As DataEditPartViewModel
        Public Property MainViewModel() As DataEditPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataEditPartViewModel)
                SetValue(_mainViewModel, value)
            End Set
        End Property

        Private _pageViewModel As DataEditPage
        Public Property PageViewModel() As DataEditPage
            Get
                Return _pageViewModel
            End Get
            Set(value As DataEditPage)
                SetValue(_pageViewModel, value)
            End Set
        End Property

        Private _row As Integer
        Public ReadOnly Property Row() As Integer
            Get
                Return _row
            End Get
        End Property

        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                SetValue(_name, value)
            End Set
        End Property

        ''' <summary>
        ''' Not assigned anywhere shown in this class; it stays Nothing unless set from outside.
        ''' </summary>
        Private _title As String
        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(value As String)
                SetValue(_title, value)
            End Set
        End Property

        Private _pagename As String
        Public Property PageName() As String
            Get
                Return _pagename
            End Get
            Set(value As String)
                SetValue(_pagename, value)
            End Set
        End Property

        ''' <summary>
        ''' Like a group's flag, this keeps its default False until the main view model reports a
        ''' State change.
        ''' </summary>
        Private _isAdorned As Boolean
        Public Property IsAdorned() As Boolean
            Get
                Return _isAdorned
            End Get
            Set(value As Boolean)
                SetValue(_isAdorned, value)
            End Set
        End Property

        Private _groups As ObservableCollection(Of DataEditGroup)
        Public Property Groups() As ObservableCollection(Of DataEditGroup)
            Get
                Return _groups
            End Get
            Set(value As ObservableCollection(Of DataEditGroup))
                SetValue(_groups, value)
            End Set
        End Property

#End Region

#Region "Property changed"

        ''' <summary>
        ''' Same rule as in DataEditGroup: only State changes on the main view model update
        ''' IsAdorned.
        ''' </summary>
        Private Sub ModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            If e.PropertyName.Equals("State") Then
                Me.IsAdorned = SetState()
            End If
        End Sub

#End Region

#Region "Functions"

        ''' <summary>
        ''' Mirrors DataEditPage.AddDetailGroup, except that the new group gets this row as its page
        ''' row and is added to Groups. The group joins the collection before its fields are built,
        ''' and RecalculateVisibility runs once after the loop so it sees all fields.
        ''' </summary>
        Public Sub AddGroup(metadata As DataPartFieldGroup, fields As IEnumerable(Of DataEditPartField), checkFieldCaptions As Dictionary(Of String, DataEditField), doubleFieldCaptions As List(Of DataEditField), subParts As List(Of DataEditField), uiDispatcher As System.Windows.Threading.Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String), asyncPostInitializeTasks As IList(Of System.Threading.Tasks.Task))
            If metadata Is Nothing Then
                Return
            End If

            If _mainViewModel Is Nothing Then
                Return
            End If

            Dim dataEditGroup As New DataEditGroup(metadata, _mainViewModel, _pageViewModel, Me)
            Groups.Add(dataEditGroup)


            For Each fieldMetadata As DataEditPartField In fields
                Dim fieldMetadata2 As DataEditPartField = Nothing
                If Not String.IsNullOrEmpty(fieldMetadata.DataClassExtField) Then
                    ' The first field in the main metadata whose Name equals DataClassExtField is
                    ' used; with no match fieldMetadata2 stays Nothing and AddField receives
                    ' Nothing.
                    fieldMetadata2 = (From f In MainViewModel.Metadata.Fields Where f.Name = fieldMetadata.DataClassExtField).FirstOrDefault()
                End If

                dataEditGroup.AddField(fieldMetadata, fieldMetadata2, checkFieldCaptions, doubleFieldCaptions, subParts, uiDispatcher, hiddenFieldsInDxConfig, asyncPostInitializeTasks)
            Next

            dataEditGroup.RecalculateVisibility()
        End Sub

        ''' <summary>
        ''' Gives the same mapping as DataEditGroup.SetState: True only for Layout, False for
        ''' Create, Edit and any other state.
        ''' </summary>
        Private Function SetState() As Boolean
            Select Case _mainViewModel.State
                Case DialogState.Create
                    Return False
                Case DialogState.Edit
                    Return False
                Case DialogState.Layout
                    Return True
            End Select

            Return False
        End Function

#End Region

    End Class
End Namespace
