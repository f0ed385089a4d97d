' Drives the filter panel of a list, chart or pivot part. It turns the part's filterable fields
' into editable FilterSettingsItem rows, writes validated rows back onto those fields, and keeps
' named filter sets in the part's NamedFilters. Initialize(part, presenter) must run before the
' commands are used, since most methods dereference Model. Applying goes through
' ReApplyFilterSettings and then AcceptChanges, which refreshes the presenter and copies the
' chosen set and the button flags into the BasePartService found by ServiceGuid, so
' InitFilterSettings can restore them later. The FilterStatus flags steer which buttons and texts
' the view shows, and the private Is* flags silence change handlers while the code itself edits
' rows or names.
Option Strict On
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Core.Controls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Chart
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Pivot

Namespace [Shared].Controls.FilterConfiguration
''' <summary>
''' Filter options for a column.
''' </summary>
Friend Class FilterConfigurationViewModel
    Inherits ViewModelBase

#Region " Declarations "

    ''' <summary>
    ''' Operator catalogue passed to FilterHelper when CreateInfoText builds the short and complete
    ''' tooltip texts.
    ''' </summary>
    Private _operatorsComplete As FilterOperatorCollection

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Only builds placeholder state; nothing reads Model until Initialize(partModel,
    ''' partPresenter) is called.
    ''' </summary>
    Public Sub New()
        _operatorsComplete = New FilterOperatorCollection
        Initialize()
        InitCommands()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the model.
    ''' </summary>
    ''' <value>The model.</value>
    Friend Property Model As Part

    ''' <summary>
    ''' Gets or sets the presenter.
    ''' </summary>
    ''' <value>The presenter.</value>
    Friend Property Presenter As IPartControl

    ''' <summary>
    ''' Gets or sets the fields source.
    ''' </summary>
    ''' <value>The fields source.</value>
    Public Property FieldsSource As ObservableCollectionEx(Of FieldElement)

    ''' <summary>
    ''' Gets or sets the service GUID.
    ''' </summary>
    ''' <value>The service GUID.</value>
    Public Property ServiceGuid As Guid
        Get
            Return _serviceGuid
        End Get
        Set(value As Guid)
            SetValue(_serviceGuid, value, "ServiceGuid")
        End Set
    End Property
    Private _serviceGuid As Guid

    ''' <summary>
    ''' Gets or sets a value indicating whether this instance is visible.
    ''' </summary>
    ''' <value><c>true</c> if this instance is visible; otherwise, <c>false</c>.</value>
    Public Property IsVisible As Boolean
        Get
            Return _isVisible
        End Get
        Set(value As Boolean)
            SetValue(_isVisible, value, "IsVisible")
        End Set
    End Property
    Private _isVisible As Boolean

    ''' <summary>
    ''' Sets up a neutral state: one default user-filter name, one empty row, and the collection
    ''' handler that keeps row subscriptions and button flags current. Info is set before
    ''' EditedUserFilter, so its getter still returns the plain text and OnInfoChanged leaves
    ''' FilterStatusReset off.
    ''' </summary>
    Private Sub Initialize()
        Info = My.Resources.NoFilterSelected
        FieldsSource = New ObservableCollectionEx(Of FieldElement)
        UserFilters = New ObservableCollection(Of String)
        UserFilters.Add(My.Resources.UserDefinedFilter)
        CurrentUserFilter = My.Resources.UserDefinedFilter
        EditedUserFilter = My.Resources.UserDefinedFilter
        FilterItems = New ObservableCollection(Of FilterSettingsItem)
        FilterItems.Add(New FilterSettingsItem(Me))
        AddHandler FilterItems.CollectionChanged, AddressOf OnFilterItemsChanged
    End Sub

    ''' <summary>
    ''' Binds the view model to a part. If no field qualifies for filtering, the panel is hidden and
    ''' Model, Presenter and ServiceGuid stay unset, so the commands must not be used in that state.
    ''' </summary>
    Public Sub Initialize(partModel As Part, partPresenter As IPartControl)
        If partModel Is Nothing Then Throw New ArgumentNullException("model")
        If partPresenter Is Nothing Then Throw New ArgumentNullException("presenter")

        Dim fields = PartHelper.GetFields(partModel, False)

        ' AndAlso binds tighter than Or, so a field qualifies when it has a defined filter type
        ' and is not disabled, or when it exists only for filtering; InitFieldsSource applies the
        ' same test.
        If (fields Is Nothing OrElse Not fields.Any(Function(x) x.FilterType <> RealTimeData.Common.Enumerations.FilterType.Undefined AndAlso x.Visibility <> RealTimeData.Common.Enumerations.Visibility.Disabled Or x.IsOnlyForFilter)) Then
            'Ausblenden wenn keine Felder vorhanden sind die gefiltert werden können.
            IsVisible = False
            Exit Sub
        End If

        ' Model has to be set before RefreshFilterConfigMaxWidth and UpdateUserFilters, which both
        ' read it.
        Model = partModel
        Presenter = partPresenter
        ServiceGuid = partPresenter.ServiceGuid
        IsVisible = True
        PartMinHeight = partModel.MinimumHeight
        RefreshFilterConfigMaxWidth()
        ' UpdateUserFilters blanks EditedUserFilter, which runs OnEditedUserFilterChanged;
        ' InitFilterSettings then sets the final button flags.
        UpdateUserFilters()

        InitFieldsSource(fields)
        InitFilterSettings(fields)
        CreateInfoText(fields)
    End Sub

    Private Sub InitFieldsSource(Of T As IEnumerable(Of FieldElement))(fields As T)
        ' Notifications are held back so the view sees one refresh for the cleared and refilled
        ' list instead of one per field.
        Using FieldsSource.SuppressNotifications()
            FieldsSource.Clear()
            If fields Is Nothing Then Exit Sub

            ' Sorted by Position, then by Title, so fields with the same position appear
            ' alphabetically.
            Dim fieldItems = From p In fields Where p.FilterType <> RealTimeData.Common.Enumerations.FilterType.Undefined AndAlso p.Visibility <> RealTimeData.Common.Enumerations.Visibility.Disabled Or p.IsOnlyForFilter Order By p.Position, p.Title
            FieldsSource.AddRange(fieldItems)
        End Using
    End Sub

    Private Sub InitFilterSettings(Of T As IEnumerable(Of FieldElement))(fields As T)
        ' Clearing raises CollectionChanged, so FilterItemsChanged runs here; the branches below
        ' then overwrite the flags it sets.
        FilterItems.Clear()

        Dim service As BasePartService = Nothing
        service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)

        ' When the service still holds a chosen named filter, the rows are rebuilt from that
        ' stored set and reapplied to the fields; otherwise the rows come from the filters
        ' currently set on the fields.
        If Not service Is Nothing AndAlso Not service.PermaFilters Is Nothing AndAlso Not service.CurrentUserFilter Is Nothing Then
            ' Keeps OnEditedUserFilterChanged from reloading rows while the stored state is
            ' restored.
            IsInitializing = True
            ' Every stored set whose name equals CurrentUserFilter adds its rows; when no name
            ' matches, no rows are added here.
            For Each namedFilters In service.PermaFilters
                If namedFilters.Name.Equals(service.CurrentUserFilter) Then
                    FillFilterSettingsItems(namedFilters)
                End If
            Next

            ' Writes the restored rows onto the fields without AcceptChanges, so the presenter is
            ' not refreshed and the model is not marked as changed.
            ReApplyFilterSettings(fields)

            CurrentUserFilter = service.CurrentUserFilter
            ' Assigned to the backing field so the EditedUserFilter setter and its change handler
            ' do not run.
            _editedUserFilter = service.CurrentUserFilter
            FilterStatusApplyText = service.FilterStatusApplyText
            FilterStatusRecycle = service.FilterStatusRecycle
            FilterStatusReset = service.FilterStatusReset
            FilterStatusSave = service.FilterStatusSave
            FilterStatusSaveText = service.FilterStatusSaveText
            IsInitializing = False
        Else
            If Not fields Is Nothing Then
                ' Disabled is the value ReApplyFilterSettings writes when it clears a field, so only
                ' fields that still carry a filter type get a row.
                For Each field In (From p In fields Where p.FilterType <> RealTimeData.Common.Enumerations.FilterType.Undefined AndAlso p.FilterType <> RealTimeData.Common.Enumerations.FilterType.Disabled)
                    ' Each row is seeded from one field and subscribed so that edits to it update
                    ' the buttons.
                    Dim item = New FilterSettingsItem(field, Me)
                    AddHandler item.ContentChanged, AddressOf OnFilterItemChanged
                    FilterItems.Add(item)
                Next
            End If

            ' Guarantees at least one row, so the view always has an entry to edit.
            If FilterItems.Count = 0 Then
                FilterItems.Add(New FilterSettingsItem(Me))
                FilterItems(0).OnCurrentItemChanged()
            End If

            FilterStatusApplyText = True
            FilterStatusSaveText = False
            FilterStatusSave = False
            FilterStatusRecycle = False
        End If
    End Sub

    ''' <summary>
    ''' Rereads the fields from Model so the info texts reflect what was just applied or removed.
    ''' </summary>
    Private Sub UpdateInfo()
        Dim fields = PartHelper.GetFields(Model, False)
        If fields Is Nothing Then Exit Sub
        CreateInfoText(fields)
    End Sub

    Private Sub CreateInfoText(Of T As IEnumerable(Of FieldElement))(fields As T)
        If fields Is Nothing Then Exit Sub

        Dim infoBuilder As New Text.StringBuilder
        Dim fullInfoBuilder As New Text.StringBuilder

        ' Each builder receives one tooltip fragment per active field, in field order; the short
        ' view feeds Info and the complete one feeds FullInfo.
        For Each field In (From p In fields Where p.IsFilterActive)
            FilterHelper.AddFilterTooltip(_operatorsComplete, field, MultiselectFilterInfoStyleEnum.ShortView, True, infoBuilder)
            FilterHelper.AddFilterTooltip(_operatorsComplete, field, MultiselectFilterInfoStyleEnum.Complete, True, fullInfoBuilder)
        Next
        ' Setting Info runs OnInfoChanged, which turns the reset button on or off.
        Info = If(infoBuilder.Length = 0, My.Resources.NoFilterSelected, infoBuilder.ToString())
        FullInfo = If(fullInfoBuilder.Length = 0, My.Resources.NoFilterSelected, fullInfoBuilder.ToString())
    End Sub

    ''' <summary>
    ''' Returns False when a row fails validation; only a successful pass is accepted and pushed to
    ''' the presenter.
    ''' </summary>
    Private Function ApplyFilterSettings() As Boolean
        If ReApplyFilterSettings(Nothing) Then
            AcceptChanges()
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Passing Nothing reads the fields from Model. Every active field is cleared first, so a field
    ''' keeps a filter only if some row writes it again. A row with a field but no multi-value,
    ''' data-reference or operator setting leaves its field disabled.
    ''' </summary>
    Private Function ReApplyFilterSettings(fields As IEnumerable(Of FieldElement)) As Boolean
        If fields Is Nothing Then
            fields = PartHelper.GetFields(Model, False)
        End If

        If fields Is Nothing Then Return False

        For Each p In fields.Where(Function(x) x.IsFilterActive)
            p.FilterType = RealTimeData.Common.Enumerations.FilterType.Disabled
            p.IsFilterActive = False
        Next

        For Each item In FilterItems
            ' Nur Items berücksichtigen, die ein Feld Ausgewählt haben (evt. vorhandene RowItems werden hier nicht valide sein.)
            If Not item.CurrentField Is Nothing Then
                ' Aktuelle Vorgaben auf Fehlerfreiheit prüfen
                item.UpdateValidation()
                ' Returning here leaves the fields cleared by the first loop, keeps the rows
                ' before this one already written, and leaves FilterStatusApplyText unchanged.
                If item.HasErrors Then
                    ' Fehlerhaftes Item gefunden -> Anwenden bei Validierungsfehlern nicht ausführen,
                    ' -> Meldung für Benutzer ausgeben.
                    Return False
                Else
                    ' Alle Filterwerte für das Field validieren und übernehmen
                    If item.CurrentField.DataType = DataTypeExtended.StringList OrElse item.CurrentField.DataType = DataTypeExtended.IndexedString OrElse item.CurrentField.DataType = DataTypeExtended.IndexedImage OrElse item.CurrentField.DataType = DataTypeExtended.Boolean Then
                        ' String lists, indexed strings, indexed images and booleans are filtered
                        ' by selected values; the field is marked active only when a selection
                        ' string exists.
                        item.CurrentField.FilterType = RealTimeData.Common.Enumerations.FilterType.MultivalueFilter
                        If Not String.IsNullOrEmpty(item.MultiFilterSettings.Value) Then
                            item.FilterValue1 = item.MultiFilterSettings.Value
                            item.CurrentField.FilterValue1 = item.MultiFilterSettings.Value
                            item.CurrentField.IsFilterActive = True
                        End If

                    ElseIf Not item.CurrentField.DataReference Is Nothing Then
                        ' Fields bound to a data reference use the reference's selected filter; an
                        ' empty selection leaves the field inactive even though its filter type is
                        ' set.
                        item.CurrentField.FilterType = RealTimeData.Common.Enumerations.FilterType.MultivalueFilter
                        item.CurrentField.FilterValue1 = item.DataReferenceSettings.SelectedFilter
                        If String.IsNullOrEmpty(item.CurrentField.FilterValue1) Then
                            item.CurrentField.IsFilterActive = False
                        Else
                            item.CurrentField.IsFilterActive = True
                        End If
                    ElseIf Not item.CurrentOperator Is Nothing Then
                        ' Any other field takes the operator key as its filter type and receives
                        ' the row's invariant values.
                        item.CurrentField.FilterType = item.CurrentOperator.Key
                        If item.IsFilterBetween Then
                            ' Bei Filter between gegebenenfalls die Werte 1 und 2 vertauschen.
                            ' Dies um die richtige Selektion in falschen Werten zu gewährleisten
                            Dim swap As Boolean = False
                            ' Values are converted to the field's data type so the comparison
                            ' below orders them by value. For example, Decimal bounds 10 and 5 are
                            ' swapped, so the range becomes 5 to 10.
                            Dim filterValue1 As Object = Utilities.Conversion.Convert(item.FilterValue1, item.CurrentField.DataType, True)
                            Dim filterValue2 As Object = Utilities.Conversion.Convert(item.FilterValue2, item.CurrentField.DataType, True)

                            Select Case item.CurrentField.DataType
                                Case DataTypeExtended.Currency,
                                     DataTypeExtended.Decimal
                                    If CDec(filterValue1) > CDec(filterValue2) Then swap = True
                                Case DataTypeExtended.Date,
                                     DataTypeExtended.DateTime
                                    If CDate(filterValue1) > CDate(filterValue2) Then swap = True
                                Case DataTypeExtended.Integer, DataTypeExtended.TinyInt
                                    If CInt(filterValue1) > CInt(filterValue2) Then swap = True
                                Case DataTypeExtended.Text
                                    ' Text and all remaining types compare the entered strings as
                                    ' text, not as converted values.
                                    If item.FilterValue1 > item.FilterValue2 Then swap = True
                                Case Else
                                    If item.FilterValue1 > item.FilterValue2 Then swap = True
                            End Select
                            ' The swap is made on the row itself, before its invariant values are
                            ' read and written to the field.
                            If swap Then
                                Dim tempVal As String = item.FilterValue1
                                item.FilterValue1 = item.FilterValue2
                                item.FilterValue2 = tempVal
                            End If
                        End If
                        item.CurrentField.FilterValue1 = item.FilterValue1Invariant
                        item.CurrentField.FilterValue2 = item.FilterValue2Invariant
                        item.CurrentField.CalculationValue = item.CalculationValueInvariant
                        item.CurrentField.IsFilterActive = True
                    End If
                End If
            End If
        Next

        ' Reached only when no row had errors; this clears the apply hint.
        FilterStatusApplyText = False
        Return True
    End Function

    ''' <summary>
    ''' Clears every active field filter, empties data-reference selections and resets the rows to
    ''' one empty row. It then accepts the result with IsRemoving set, so AcceptChanges clears the
    ''' service's stored filter state instead of saving it.
    ''' </summary>
    Private Sub RemoveFilterSettings()
        Dim fields = PartHelper.GetFields(Model, False)
        If fields Is Nothing Then Exit Sub

        IsRemoving = True

        For Each field In fields.Where(Function(p) p.IsFilterActive)
            field.FilterType = RealTimeData.Common.Enumerations.FilterType.Disabled
            field.IsFilterActive = False
        Next

        For Each item In FilterItems
            If Not item.DataReferenceSettings Is Nothing Then
                ' Data-reference selections live on the rows, so they are emptied here before the
                ' rows are discarded.
                item.DataReferenceSettings.SetSelectedFilter("")
            End If
        Next

        FilterItems.Clear()
        FilterItems.Add(New FilterSettingsItem(Me))

        ' Reloads the name list and blanks both CurrentUserFilter and EditedUserFilter.
        UpdateUserFilters()

        AcceptChanges()
        IsRemoving = False
    End Sub

    ''' <summary>
    ''' Marks the part as changed, copies the filter state into the BasePartService for this
    ''' ServiceGuid, refreshes the presenter and rebuilds the info texts. The order matters: the
    ''' presenter is updated after the fields were written, and UpdateInfo reads the fields as
    ''' applied.
    ''' </summary>
    Private Sub AcceptChanges()
        If Not Model Is Nothing Then Model.HasChanges = True

        Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)

        If Not service Is Nothing Then
            If Not IsRemoving Then
                Dim filterConfig As FilterConfigurations = Nothing
                Dim currentFilter = New RealTimeData.Common.FilterConfiguration()
                currentFilter.Name = EditedUserFilter
                currentFilter.Filters = New FieldFilters()

                ' The switch matches the runtime type name exactly, so any other part type leaves
                ' filterConfig as Nothing.
                Select Case Model.GetType.Name
                    Case "ListPart"
                        filterConfig = CType(Model, ListPart).NamedFilters
                    Case "ChartPart"
                        filterConfig = CType(Model, ChartPart).NamedFilters
                    Case "PivotPart"
                        filterConfig = CType(Model, PivotPart).NamedFilters
                End Select

                FillFieldFilters(currentFilter.Filters)
                ' The service receives the part's own NamedFilters collection.
                service.PermaFilters = filterConfig
                ' While a new name is waiting to be saved, no current set is recorded, so
                ' InitFilterSettings later rebuilds the rows from the fields instead of from a
                ' stored set.
                If FilterStatusSave Then
                    service.CurrentUserFilter = Nothing
                Else
                    service.CurrentUserFilter = CurrentUserFilter
                End If

                ' The button flags are stored so the next InitFilterSettings shows the same state.
                service.FilterStatusApplyText = FilterStatusApplyText
                service.FilterStatusRecycle = FilterStatusRecycle
                service.FilterStatusReset = FilterStatusReset
                service.FilterStatusSave = FilterStatusSave
                service.FilterStatusSaveText = FilterStatusSaveText
            Else ' Removing:
                ' An empty name and no collection make InitFilterSettings take the field-based
                ' branch next time.
                service.CurrentUserFilter = ""
                service.PermaFilters = Nothing
            End If
        End If


        If Not Presenter Is Nothing Then
            Presenter.Update(True, False)
        End If

        UpdateInfo()
    End Sub

    ''' <summary>
    ''' While a named set is in use and no save is pending, the getter prefixes the set name, as in
    ''' "Mine (filter text)"; the setter stores only the bare text.
    ''' </summary>
    Public Property Info As String
        Get
            If Not String.IsNullOrEmpty(EditedUserFilter) AndAlso Not FilterStatusSaveText Then
                Return EditedUserFilter.ToString() & " (" & _info & ")"
            Else
                Return _info
            End If
        End Get
        Set(value As String)
            _info = value
            OnInfoChanged()
            OnPropertyChanged("Info")
        End Set
    End Property
    Private _info As String

    ''' <summary>
    ''' Never returns an empty text; an empty or missing value falls back to the no-filter resource.
    ''' </summary>
    Public Property FullInfo As String
        Get
            If Not String.IsNullOrEmpty(_fullInfo) Then
                Return _fullInfo
            Else
                Return My.Resources.NoFilterSelected
            End If
        End Get
        Set(value As String)
            SetValue(_fullInfo, value, "FullInfo")
        End Set
    End Property
    Private _fullInfo As String

    ''' <summary>
    ''' The view reads the FilterStatus flags, and AcceptChanges and InitFilterSettings copy them to
    ''' and from the service. ApplyText, SaveText, Save, Recycle and Reset are set together by the
    ''' handlers below, while FilterStatusApply is only ever set to True.
    ''' </summary>
    Public Property FilterStatusApplyText As Boolean
        Get
            Return _filterStatusApplyText
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusApplyText, value, "FilterStatusApplyText")
        End Set
    End Property
    Public Property FilterStatusApply As Boolean
        Get
            Return _filterStatusApply
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusApply, value, "FilterStatusApply")
        End Set
    End Property
    Private _filterStatusApply As Boolean
    Public Property FilterStatusSaveText As Boolean
        Get
            Return _filterStatusSaveText
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusSaveText, value, "FilterStatusSaveText")
        End Set
    End Property
    Private _filterStatusSaveText As Boolean
    Private _filterStatusApplyText As Boolean
    Public Property FilterStatusRecycle As Boolean
        Get
            Return _filterStatusRecycle
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusRecycle, value, "FilterStatusRecycle")
        End Set
    End Property
    Private _filterStatusRecycle As Boolean
    Public Property FilterStatusSave As Boolean
        Get
            Return _filterStatusSave
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusSave, value, "FilterStatusSave")
        End Set
    End Property
    Private _filterStatusSave As Boolean

    Public Property FilterStatusReset As Boolean
        Get
            Return _filterStatusReset
        End Get
        Set(value As Boolean)
            SetValue(_filterStatusReset, value, "FilterStatusReset")
        End Set
    End Property
    Private _filterStatusReset As Boolean

    ''' <summary>
    ''' Raised on every IsOpen assignment, with the new Boolean value passed as the sender.
    ''' </summary>
    Public Event isOpenChanged As EventHandler
    ''' <summary>
    ''' Closing the popup also clears IsChecked; the event and the notification fire even when the
    ''' value does not change.
    ''' </summary>
    Public Property IsOpen As Boolean
        Get
            Return _isOpen
        End Get
        Set(value As Boolean)
            If Not value Then
                IsChecked = False
            End If
            _isOpen = value
            RaiseEvent isOpenChanged(_isOpen, EventArgs.Empty)
            OnPropertyChanged("IsOpen")
        End Set
    End Property
    Private _isOpen As Boolean

    Public Property IsChecked As Boolean
        Get
            Return _isChecked
        End Get
        Set(value As Boolean)
            SetValue(_isChecked, value, "IsChecked")
        End Set
    End Property
    Private _isChecked As Boolean

    ''' <summary>
    ''' Guards against reentry. IsApplyStarted mutes FilterItemsChanged during apply, IsChanging
    ''' blanks CurrentUserFilter during row-change handlers, IsRemoving switches AcceptChanges to
    ''' clearing, and IsInitializing mutes OnEditedUserFilterChanged. IsSaving is set around
    ''' SaveCustomFilter.
    ''' </summary>
    Private Property IsApplyStarted As Boolean = False
    Private Property IsSaving As Boolean = False
    Private Property IsChanging As Boolean = False
    Private Property IsRemoving As Boolean = False
    Private Property IsInitializing As Boolean = False

    Public Property UserFilters As ObservableCollection(Of String)
        Get
            Return _userFilters
        End Get
        Set(value As ObservableCollection(Of String))
            SetValue(_userFilters, value, "UserFilters")
        End Set
    End Property
    Private _userFilters As ObservableCollection(Of String)

    Public Property CurrentUserFilter As String
        Get
            ' Any read made while a row change is being handled gets an empty string instead of
            ' the stored name.
            If IsChanging Then Return ""
            Return _currentUserFilter
        End Get
        Set(value As String)
            SetValue(_currentUserFilter, value, "CurrentUserFilter")
        End Set
    End Property
    Private _currentUserFilter As String
    Private _tempCurrentUserFilter As String

    ''' <summary>
    ''' Holds the name typed or picked in the view. Every assignment runs OnEditedUserFilterChanged,
    ''' which either loads the stored set of that name or prepares saving under a new one.
    ''' </summary>
    Public Property EditedUserFilter As String
        Get
            Return _editedUserFilter
        End Get
        Set(value As String)
            _editedUserFilter = value
            OnEditedUserFilterChanged()
            OnPropertyChanged("EditedUserFilter")
        End Set
    End Property
    Private _editedUserFilter As String

    Public Property FilterItems As ObservableCollection(Of FilterSettingsItem)
        Get
            Return _filterItems
        End Get
        Set(value As ObservableCollection(Of FilterSettingsItem))
            SetValue(_filterItems, value, "FilterItems")
        End Set
    End Property
    Private _filterItems As ObservableCollection(Of FilterSettingsItem)

    Public Property PartMinHeight As Double
        Get
            Return _partMinHeight
        End Get
        Private Set(value As Double)
            SetValue(_partMinHeight, value, "PartMinHeight")
        End Set
    End Property
    Private _partMinHeight As Double

    Public Property FilterConfigMaxWidth As Double
        Get
            Return _filterConfigMaxWidth
        End Get
        Private Set(value As Double)
            SetValue(_filterConfigMaxWidth, value, "FilterConfigMaxWidth")
        End Set
    End Property
    Private _filterConfigMaxWidth As Double

    ''' <summary>
    ''' Never below 700: a layout 500 wide yields 700, one 900 wide yields 900, and a part without a
    ''' layout yields 700. Model must be set.
    ''' </summary>
    Public Sub RefreshFilterConfigMaxWidth()
        If Model.Layout Is Nothing Then
            FilterConfigMaxWidth = 700
        Else
            FilterConfigMaxWidth = If(Model.Layout.Width < 700, 700, Model.Layout.Width)
        End If
    End Sub

#End Region

#Region " Commands "
    Public Property SaveUserFilterCommand As ICommand
        Get
            Return _saveUserFilterCommand
        End Get
        Set(value As ICommand)
            SetValue(_saveUserFilterCommand, value, "SaveUserFilterCommand")
        End Set
    End Property
    Private _saveUserFilterCommand As ICommand

    Public Property DeleteUserFilterCommand As ICommand
        Get
            Return _deleteUserFilterCommand
        End Get
        Set(value As ICommand)
            SetValue(_deleteUserFilterCommand, value, "DeleteUserFilterCommand")
        End Set
    End Property
    Private _deleteUserFilterCommand As ICommand


    Public Property ApplyFilterCommand As ICommand
        Get
            Return _applyFilterCommand
        End Get
        Set(value As ICommand)
            SetValue(_applyFilterCommand, value, "ApplyFilterCommand")
        End Set
    End Property
    Private _applyFilterCommand As ICommand

    Public Property ResetFilterCommand As ICommand
        Get
            Return _resetFilterCommand
        End Get
        Set(value As ICommand)
            SetValue(_resetFilterCommand, value, "ResetFilterCommand")
        End Set
    End Property
    Private _resetFilterCommand As ICommand

    ''' <summary>
    ''' The commands are created once, from the constructor, each bound to one handler below.
    ''' </summary>
    Private Sub InitCommands()
        SaveUserFilterCommand = New DelegateCommand(AddressOf OnSaveUserFilterCommand)
        DeleteUserFilterCommand = New DelegateCommand(AddressOf OnDeleteUserFilterCommand)
        ApplyFilterCommand = New DelegateCommand(AddressOf OnApplyFilterCommand)
        ResetFilterCommand = New DelegateCommand(AddressOf OnResetFilterCommand)
    End Sub

    ''' <summary>
    ''' EditedUserFilter is remembered because SaveCustomFilter calls UpdateUserFilters, which
    ''' blanks it; the saved name is then restored as CurrentUserFilter. The LoadingDone handler
    ''' only detaches itself when the presenter finishes loading.
    ''' </summary>
    Private Sub OnSaveUserFilterCommand(ByVal parameters As Object)
        IsOpen = True
        _tempCurrentUserFilter = EditedUserFilter
        If TypeOf Presenter Is ListPartControl Then
            AddHandler CType(Presenter, ListPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
        If TypeOf Presenter Is ChartPartControl Then
            AddHandler CType(Presenter, ChartPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
        If TypeOf Presenter Is PivotGridPartControl Then
            AddHandler CType(Presenter, PivotGridPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
        SaveCustomFilter()
    End Sub

    ''' <summary>
    ''' Deletion happens only once confirmed in DeleteMessageBoxStateChanged; here the popup closes
    ''' and a question box naming CurrentUserFilter opens.
    ''' </summary>
    Private Sub OnDeleteUserFilterCommand(ByVal parameters As Object)
        IsOpen = False

        Dim messagebox = New CustomMessageBoxViewModel(False)

        With CType(messagebox, CustomMessageBoxViewModel)
            .ButtonText2 = My.Resources.DeleteBoxButton
            .MessageFooter = My.Resources.DeleteBoxTextFormat("'" & CurrentUserFilter & "'")
            .Title = My.Resources.DeleteBoxTitle
            .Type = MessageType.Question
        End With
        AddHandler messagebox.StateChanged, AddressOf DeleteMessageBoxStateChanged
        PartHelperPublic.OpenMessagebox(Presenter.Host.AppInfo, CType(Presenter, UIElement), False, messagebox, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The popup closes only when every row validated; on errors it stays open for correction.
    ''' </summary>
    Private Sub OnApplyFilterCommand(ByVal parameters As Object)
        IsApplyStarted = True

        If ApplyFilterSettings() Then
            IsOpen = False
        End If

        IsApplyStarted = False
    End Sub

    ''' <summary>
    ''' Setting EditedUserFilter after the removal runs OnEditedUserFilterChanged, which sets the
    ''' button flags for the default name.
    ''' </summary>
    Private Sub OnResetFilterCommand(ByVal parameters As Object)
        IsOpen = False
        RemoveFilterSettings()
        EditedUserFilter = My.Resources.UserDefinedFilter
    End Sub

#End Region

#Region " Events and Handlers "

    ''' <summary>
    ''' Loading a stored set clears every active field filter and rebuilds the rows from it, but the
    ''' fields receive the new values only when the user applies. A name not in UserFilters is
    ''' treated as a new one, and saving is offered when it is not blank.
    ''' </summary>
    Private Sub OnEditedUserFilterChanged()
        If Model Is Nothing Then Exit Sub
        Dim fields = PartHelper.GetFields(Model, False)
        If fields Is Nothing Then Exit Sub
        If IsInitializing Then Exit Sub

        ' An exact, case-sensitive match against the stored names decides whether a set is loaded.
        If UserFilters.Where(Function(p) p.Equals(EditedUserFilter)).Count > 0 Then
            CurrentUserFilter = EditedUserFilter

            For Each p In fields.Where(Function(x) x.IsFilterActive)
                p.FilterType = RealTimeData.Common.Enumerations.FilterType.Disabled
                p.IsFilterActive = False
            Next

            FilterItems.Clear()

            Select Case Model.GetType.Name
                Case "ListPart"
                    ' A name with no stored set yields Nothing, and FillFilterSettingsItems then
                    ' adds one empty row.
                    FillFilterSettingsItems(CType(Model, ListPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault())
                Case "ChartPart"
                    FillFilterSettingsItems(CType(Model, ChartPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault())
                Case "PivotPart"
                    FillFilterSettingsItems(CType(Model, PivotPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault())
            End Select

            FilterStatusApplyText = True
            FilterStatusApply = True
            FilterStatusSaveText = False
            FilterStatusRecycle = True
            FilterStatusSave = False
        Else
            FilterStatusApply = True
            FilterStatusRecycle = False
            If Not String.IsNullOrWhiteSpace(EditedUserFilter.Trim()) Then
                FilterStatusSave = True
                FilterStatusApplyText = False
                FilterStatusSaveText = True
            Else
                FilterStatusApplyText = True
                FilterStatusSaveText = False
                FilterStatusSave = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both handlers set IsChanging around the shared logic, so CurrentUserFilter reads as empty
    ''' meanwhile.
    ''' </summary>
    Private Sub OnFilterItemsChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        IsChanging = True
        FilterItemsChanged()
        IsChanging = False
    End Sub
    Private Sub OnFilterItemChanged(sender As Object, e As EventArgs)
        IsChanging = True
        FilterItemsChanged()
        IsChanging = False
    End Sub

    ''' <summary>
    ''' Removing before adding means this loop never subscribes a row twice, and it also covers rows
    ''' added from outside. Any edit withdraws the delete option and, under a non-blank name, offers
    ''' saving.
    ''' </summary>
    Private Sub FilterItemsChanged()
        If IsApplyStarted Then Exit Sub

        For Each p In FilterItems
            RemoveHandler p.ContentChanged, AddressOf OnFilterItemChanged
            AddHandler p.ContentChanged, AddressOf OnFilterItemChanged
        Next

        FilterStatusRecycle = False

        If Not String.IsNullOrWhiteSpace(EditedUserFilter.Trim()) Then
            FilterStatusApplyText = False
            FilterStatusSaveText = True
            FilterStatusSave = True
        Else
            FilterStatusApplyText = True
            FilterStatusSaveText = False
            FilterStatusSave = False
        End If
    End Sub

    ''' <summary>
    ''' Compares the displayed Info, which may carry the set-name prefix; with a loaded set named
    ''' Mine and no active filter, the text differs from the resource and reset stays enabled.
    ''' </summary>
    Private Sub OnInfoChanged()

        If Info.Equals(My.Resources.NoFilterSelected) Then
            FilterStatusReset = False
        Else
            FilterStatusReset = True
        End If

    End Sub

    ''' <summary>
    ''' Only the Button2 state, the delete button, acts and closes the box. The set is removed from
    ''' the part's NamedFilters and from the name list, the model is marked changed, and the rows
    ''' reset to one empty row.
    ''' </summary>
    Private Sub DeleteMessageBoxStateChanged(sender As Object, e As StateChangedEventArgs)
        If e.State = StateChangedEventArgs.CustomMessageBoxState.Button2 Then
            If Not CurrentUserFilter Is Nothing AndAlso CurrentUserFilter <> "" Then
                If UserFilters.Contains(CurrentUserFilter) Then
                    ' TypeOf also matches derived part types, unlike the type-name switch used
                    ' elsewhere.
                    If TypeOf Model Is ListPart Then
                        CType(Model, ListPart).NamedFilters.Remove(CurrentUserFilter)
                    End If
                    If TypeOf Model Is ChartPart Then
                        CType(Model, ChartPart).NamedFilters.Remove(CurrentUserFilter)
                    End If
                    If TypeOf Model Is PivotPart Then
                        CType(Model, PivotPart).NamedFilters.Remove(CurrentUserFilter)
                    End If
                    UserFilters.Remove(CurrentUserFilter)
                End If

                ' UpdateUserFilters below blanks EditedUserFilter again, so this default name
                ' holds only briefly.
                If UserFilters.Count <= 0 Then
                    EditedUserFilter = My.Resources.UserDefinedFilter
                End If

                If Not Model Is Nothing Then Model.HasChanges = True

                FilterItems.Clear()
                FilterItems.Add(New FilterSettingsItem(Me))
                UpdateUserFilters()
            End If

            CType(sender, CustomMessageBoxViewModel).Close()
        End If

    End Sub

    ''' <summary>
    ''' Does nothing but detach itself after the presenter's first LoadingDone.
    ''' </summary>
    Private Sub OnPresenterLoaded(sender As Object, e As RoutedEventArgs)
        If TypeOf Presenter Is ListPartControl Then
            RemoveHandler CType(Presenter, ListPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
        If TypeOf Presenter Is ChartPartControl Then
            RemoveHandler CType(Presenter, ChartPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
        If TypeOf Presenter Is PivotGridPartControl Then
            RemoveHandler CType(Presenter, PivotGridPartControl).LoadingDone, AddressOf OnPresenterLoaded
        End If
    End Sub

    ''' <summary>
    ''' Stores the current rows as a named set on the part, replacing any set with the same name by
    ''' removing it and adding the new one; an empty name saves nothing. It neither applies the rows
    ''' nor updates the service.
    ''' </summary>
    Private Sub SaveCustomFilter()
        Dim filterConfig As FilterConfigurations = Nothing
        Dim currentFilter = New RealTimeData.Common.FilterConfiguration()

        If String.IsNullOrEmpty(EditedUserFilter) Then
            Exit Sub
        End If

        IsSaving = True
        currentFilter.Name = EditedUserFilter
        currentFilter.Filters = New FieldFilters()

        Select Case Model.GetType.Name
            Case "ListPart"
                filterConfig = CType(Model, ListPart).NamedFilters
            Case "ChartPart"
                filterConfig = CType(Model, ChartPart).NamedFilters
            Case "PivotPart"
                filterConfig = CType(Model, PivotPart).NamedFilters
        End Select

        FillFieldFilters(currentFilter.Filters)

        If Not filterConfig Is Nothing Then
            ' Names compare exactly, so names that differ only in case are kept as separate sets.
            Dim filterItem = filterConfig.FirstOrDefault(Function(p) p.Name.Equals(currentFilter.Name))
            If Not filterItem Is Nothing Then
                filterConfig.Remove(currentFilter.Name)
            End If
        End If

        FilterStatusSave = False
        FilterStatusRecycle = True
        FilterStatusApplyText = True
        FilterStatusSaveText = False

        filterConfig.Add(currentFilter)
        ' The refreshed list is sorted by name, so the new set takes its sorted place.
        UpdateUserFilters()
        ' _tempCurrentUserFilter holds the name captured by OnSaveUserFilterCommand before
        ' UpdateUserFilters blanked it.
        CurrentUserFilter = _tempCurrentUserFilter

        If Not Model Is Nothing Then Model.HasChanges = True

        IsSaving = False
    End Sub

    ''' <summary>
    ''' Rebuilds the name list from the part's stored sets, sorted by name, and blanks both the
    ''' current and the edited name; callers that need a name restore it afterwards.
    ''' </summary>
    Private Sub UpdateUserFilters()
        UserFilters.Clear()
        CurrentUserFilter = Nothing
        EditedUserFilter = String.Empty

        Dim filterConfig As FilterConfigurations = Nothing
        Select Case Model.GetType.Name
            Case "ListPart"
                filterConfig = CType(Model, ListPart).NamedFilters
            Case "ChartPart"
                filterConfig = CType(Model, ChartPart).NamedFilters
            Case "PivotPart"
                filterConfig = CType(Model, PivotPart).NamedFilters
        End Select

        For Each filter As RealTimeData.Common.FilterConfiguration In (From p In filterConfig Order By p.Name)
            UserFilters.Add(filter.Name)
        Next
        OnPropertyChanged("UserFilters")
    End Sub

    ''' <summary>
    ''' Turns each row that has a field into one FieldFilter, in row order.
    ''' </summary>
    Private Sub FillFieldFilters(filters As FieldFilters)
        For Each item In FilterItems
            If item.CurrentField Is Nothing Then Continue For
            Dim filter = New FieldFilter

            ' Rows whose field has DataType Date or DateTime store the invariant values instead of the
            ' displayed ones; a row with an empty FilterValue1 stores no values at all.
            If Not item.FilterValue1 Is Nothing AndAlso Not item.FilterValue1 = "" AndAlso item.CurrentField.DataType <> DataTypeExtended.Date AndAlso item.CurrentField.DataType <> DataTypeExtended.DateTime Then
                filter.FilterValue1 = item.FilterValue1
                filter.FilterValue2 = item.FilterValue2
            End If

            If filter.FilterValue1 Is Nothing AndAlso Not item.FilterValue1 Is Nothing AndAlso Not item.FilterValue1 = "" Then
                filter.FilterValue1 = item.FilterValue1Invariant
                filter.FilterValue2 = item.FilterValue2Invariant
            End If

            If Not item.CurrentOperator Is Nothing Then
                filter.FilterType = item.CurrentOperator.Key
            Else
                ' Without a chosen operator, the type is looked up among the operators valid for
                ' the field, by matching the field's current filter type.
                filter.FilterType = (From p In (New FilterOperatorCollection).GetOperators(item.CurrentField.CalculationTitle, item.CurrentField.DataType, item.CurrentField.DataReference) Where p.Key = item.CurrentField.FilterType).FirstOrDefault.Key
            End If

            filter.FieldName = item.CurrentField.Name
            ' The calculation value is stored only for calculation rows and is read from the
            ' row, not the field.
            If item.IsCalculation Then
                filter.CalculationValue = item.CalculationValueInvariant
            End If

            filters.Add(filter)
        Next
    End Sub

    ''' <summary>
    ''' Rows are built against the fields known to a new FilterSettingsItem. At least one row always
    ''' results, since an empty or missing set yields one blank row.
    ''' </summary>
    Private Sub FillFilterSettingsItems(namedFilters As RealTimeData.Common.FilterConfiguration)
        Dim rowCount = 0
        If Not namedFilters Is Nothing Then
            For Each filterItem In namedFilters.Filters
                ' Each stored filter whose field is found by exact name in the row's own field
                ' list becomes one row; the others are skipped.
                Dim newFilterSetting = New FilterSettingsItem(Me)

                ' Initializing current field and filter-values for current item:
                newFilterSetting.CurrentField = (From field In newFilterSetting.Fields Where field.Name.Equals(filterItem.FieldName)).FirstOrDefault()
                If newFilterSetting.CurrentField Is Nothing Then Continue For
                newFilterSetting.CurrentField.Name = filterItem.FieldName
                newFilterSetting.CurrentField.FilterValue1 = filterItem.FilterValue1
                newFilterSetting.CurrentField.FilterValue2 = filterItem.FilterValue2
                ' The stored values go both to the field and to the row's invariant values, which
                ' ReApplyFilterSettings later writes back to the field.
                newFilterSetting.FilterValue1Invariant = filterItem.FilterValue1
                newFilterSetting.FilterValue2Invariant = filterItem.FilterValue2
                newFilterSetting.CalculationValueInvariant = filterItem.CalculationValue

                ' Data-reference and multi-select rows get the first stored value as their
                ' selection.
                If Not newFilterSetting.DataReferenceSettings Is Nothing Then
                    newFilterSetting.DataReferenceSettings.SelectedFilter = filterItem.FilterValue1
                End If

                If newFilterSetting.MultiFilterSettings.Items.Count > 0 Then
                    newFilterSetting.MultiFilterSettings.SetSelectedContent(filterItem.FilterValue1)
                End If

                ' The operator is set only when the stored type is among the row's operators;
                ' otherwise CurrentOperator stays as the row set it.
                If newFilterSetting.Operators.Where(Function(p) p.Key.Equals(filterItem.FilterType)).Count > 0 Then
                    newFilterSetting.CurrentOperator = (From p In newFilterSetting.Operators Where p.Key.Equals(filterItem.FilterType)).FirstOrDefault()
                End If

                ' Subscribed before the row is added; FilterItemsChanged then replaces this with a
                ' single subscription.
                AddHandler newFilterSetting.ContentChanged, AddressOf OnFilterItemChanged

                FilterItems.Add(newFilterSetting)
                rowCount += 1
            Next
        End If

        If rowCount = 0 Then
            FilterItems.Add(New FilterSettingsItem(Me))
        End If
    End Sub


#End Region
End Class

End Namespace
