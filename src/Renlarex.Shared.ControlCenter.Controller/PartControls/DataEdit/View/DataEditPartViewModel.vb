' View model of a data-edit part: it holds the dialog's pages with their rows and detail groups,
' plus the dialog state, open mode, panel sizes, failure popup, configuration-mode flags and the
' link to a navigation part, all as bindable properties. The constructor creates an empty Pages
' collection, AddPage then fills each page from the metadata's field groups, and
' FinishControlInitsAsync waits for the controls of all pages. Panel sizes are kept in the
' presenter's configuration store under keys that start with the metadata name. Handlers on Pages,
' the navigation part and the detail parent view model are moved to the new object whenever the
' reference is replaced. For dependent child dialogs the dirty flag is kept locally and also
' pushed to the main part view model.
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Windows
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Data.Properties
Imports Renlarex.Shared.Tools.HtmlToXamlConverter
Imports System.Windows.Input
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Part.View
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Part.Data.Print
Imports System.Windows.Media.Converters
Imports Renlarex.Core.Framework
Imports System.Windows.Markup

Namespace PartControls.DataEdit.View

Partial Friend Class DataEditPartViewModel
    Inherits PartViewModelBase
    Implements IDataServiceProvider
    Implements IAppServiceProvider
    Implements IAppLibraryProvider

#Region "Consts/Statics/Fields"

    Private Const IS_SAVED_HINT_SHOW_DURATION As Double = 2 ' Anzeigedauer für IsSaved-Hint in Sekunden

    Friend Const CURRENT_LAYOUT_VERSION As String = "2"

#End Region

#Region "Events"

    Public Event EnsurePanelIsFocusableToView As EnsurePanelIsFocusableToViewEventHandler
    Public Event GetVisibleOrderedFieldsFromView As GetVisibleOrderedFieldsFromViewEventHandler

    Public Event LayoutStringFromDialogEvent As LayoutStringFromDialogEventEventHandler
    Public Event LayoutConfigFromDialogEvent As LayoutConfigFromDialogEventEventHandler

    Public Event LayoutStringToDialogEvent As LayoutStringToDialogEventEventHandler
    Public Event LayoutStringToDialogAnimatedEvent As LayoutStringToDialogAnimatedEventEventHandler

    Public Event ConfigModeStartEvent As ConfigModeStartEventEventHandler
    Public Event ConfigModeEndEvent As ConfigModeEndEventEventHandler

    Public Event DialogDirtyChangedEvent As DialogDirtyChangedEventEventHandler

    Public Event OnFieldVisibilityChanged As OnFieldVisibilityChangedEventHandler

    Public Event UpdateSourceFromView As UpdateSourceFromViewHandler

    ''' <summary>
    ''' Raised from PagesChanged with this view model as sender and the collection's own arguments,
    ''' so listeners get the same add, remove and reset details as on Pages.
    ''' </summary>
    Public Event PagesCollectionChanged As NotifyCollectionChangedEventHandler

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Standard-Konstruktor
    ''' </summary>
    Public Sub New(presenter As DataEditPartControl)
        ' Metadata must be readable once this call returns, because the constructor's last line
        ' reads IsDataEditErfassungen, which dereferences Metadata.Usage and throws if Metadata is
        ' Nothing.
        MyBase.New(presenter, Nothing, Nothing, Nothing)

        ' Assigned through the property, not the field, so that the setter attaches PagesChanged;
        ' writing _pages directly would mean PagesCollectionChanged is never raised.
        Pages = New ObservableCollection(Of DataEditPage)()

        ' ID des übergeordneten NavigationParts (falls vorhanden) merken
        _parentServiceGuid = presenter.ParentServiceGuid

        ' Referenz auf Presenter merken
        _presenter = presenter

        ' Dialog ist initial im Bearbeitungsmodus
        _state = DialogState.Edit

        ' Both document group view models get this view model as owner; the flag is False for the
        ' main group and True for the detail group.
        _mainDocumentGroupViewmodel = New DataEditDocumentGroupViewModel(Me, False)
        _detailDocumentGroupViewmodel = New DataEditDocumentGroupViewModel(Me, True)

        ' Failures-Popup initialisieren
        FailuresPopupVM = New FailuresPopupViewModel
        InitCommands()

        ' Der Navigations-Part ist initial nicht eingeklappt.
        IsNavigationPartCollapsed = False

        ' Der Details-Bereich ist nur bei Erfassungen sichtbar
        IsDetailsGroupVisible = IsDataEditErfassungen

    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property MainDocumentGroupViewModel As DataEditDocumentGroupViewModel
        Get
            Return _mainDocumentGroupViewmodel
        End Get
    End Property

    Public ReadOnly Property DetailDocumentGroupViewModel As DataEditDocumentGroupViewModel
        Get
            Return _detailDocumentGroupViewmodel
        End Get
    End Property


    ''' <summary>
    ''' Shadows, not Overrides: code that reaches this object through a PartViewModelBase reference
    ''' gets the base State, not this one.
    ''' </summary>
    Public Shadows Property State As DialogState
        Get
            Return _state
        End Get
        Set(value As DialogState)
            Me.SetValue(_state, value, NameOf(State))
        End Set
    End Property

    Public Property OpenMode As DialogOpenMode
        Get
            Return _openMode
        End Get
        Set(value As DialogOpenMode)
            Me.SetValue(_openMode, value, NameOf(OpenMode))
        End Set
    End Property


    ''' <summary>
    ''' Throws a NullReferenceException when Metadata is Nothing, that is when the base metadata is
    ''' not a DataEditPart.
    ''' </summary>
    Public ReadOnly Property HookName As String
        Get
            Return Metadata.HookName
        End Get
    End Property

    ''' <summary>
    ''' TryCast gives Nothing for missing or other metadata; most members below dereference the
    ''' result without checking it, and only the DetailPanelWidth setter guards against Nothing.
    ''' </summary>
    Public Shadows ReadOnly Property Metadata As DataEditPart
        Get
            Return TryCast(MyBase.Metadata, DataEditPart)
        End Get
    End Property

    ''' <summary>
    ''' Plain auto properties without change notification, unlike the SetValue-backed properties of
    ''' this class.
    ''' </summary>
    Public Property IsNextClicked As Boolean = False

    Public Property IsPreviousClicked As Boolean = False


    ''' <summary>
    ''' Titel des Records
    ''' </summary>
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            Me.SetValue(_title, value, NameOf(Title))
        End Set
    End Property

    ''' <summary>
    ''' Info zur Anzahl der Records
    ''' </summary>
    Public Property RecordsInfo As String
        Get
            Return _recordsInfo
        End Get
        Set(value As String)
            Me.SetValue(_recordsInfo, value, NameOf(RecordsInfo))
        End Set
    End Property

    Public Property Pages As ObservableCollection(Of DataEditPage)
        Get
            Return _pages
        End Get
        Set(value As ObservableCollection(Of DataEditPage))
            ' Reassigning the same collection does nothing, so the handler is never attached twice
            ' to one collection.
            If Not Object.ReferenceEquals(_pages, value) Then
                If _pages IsNot Nothing Then
                    ' Detaching from the old collection stops it from raising
                    ' PagesCollectionChanged after it has been replaced.
                    RemoveHandler _pages.CollectionChanged, AddressOf PagesChanged
                End If
                Me.SetValue(_pages, value, NameOf(Pages))
                ' Nothing is accepted; the view model then simply has no collection to listen to.
                If _pages IsNot Nothing Then
                    AddHandler _pages.CollectionChanged, AddressOf PagesChanged
                End If
            End If
        End Set
    End Property

    Private Sub PagesChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        RaiseEvent PagesCollectionChanged(Me, e)
    End Sub

    Public Property IsVisibleWaitIndicator As Boolean
        Get
            Return _isVisibleWaitIndicator
        End Get
        Set(value As Boolean)
            Me.SetValue(_isVisibleWaitIndicator, value, NameOf(IsVisibleWaitIndicator))
        End Set
    End Property
    Public Property WaitIndicatorText As String
        Get
            Return _waitIndicatorText
        End Get
        Set(value As String)
            Me.SetValue(_waitIndicatorText, value, NameOf(WaitIndicatorText))
        End Set
    End Property

    Public Property IsDataPanelVisible As Boolean
        Get
            ' The backing field starts as True, so the data panel is visible until something sets
            ' it otherwise.
            Return _isDataPanelVisible1
        End Get
        Set(value As Boolean)
            Me.SetValue(_isDataPanelVisible1, value, NameOf(IsDataPanelVisible))
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field; the NavigationPartControl setter raises its change notice.
    ''' </summary>
    Public ReadOnly Property HasNavigationPart As Boolean
        Get
            Return NavigationPartControl IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' ViewModel für das Failures-Popup
    ''' </summary>
    Public Property FailuresPopupVM As FailuresPopupViewModel

    Private Property FailuresPopup2VM As FailuresPopupViewModel

    ''' <summary>
    ''' FailuresPopupVM is updated first and must exist, which the constructor ensures. The timer is
    ''' started or stopped on every assignment, even when the value does not change.
    ''' </summary>
    Public Property OpenFailurePopup As Boolean
        Get
            Return _openFailurePopup
        End Get
        Set(value As Boolean)
            FailuresPopupVM.IsPopupOpen = value
            Me.SetValue(_openFailurePopup, value, NameOf(OpenFailurePopup))
            If (value) Then
                StartFailurePopupTimer()
            Else
                StopFailurePopupTimer()
            End If
        End Set
    End Property

    Public Property DetailParentViewModel As PartViewModelBase
        Get
            Return _detailParentViewModel
        End Get
        Set(value As PartViewModelBase)
            ' There is no equality check: assigning the same view model again detaches and
            ' reattaches, so it still ends up with exactly one DataChanged subscription.
            If _detailParentViewModel IsNot Nothing Then
                RemoveHandler _detailParentViewModel.DataChanged, AddressOf OnDetailParentViewModelDataChanged
            End If

            _detailParentViewModel = value

            If _detailParentViewModel IsNot Nothing Then
                AddHandler _detailParentViewModel.DataChanged, AddressOf OnDetailParentViewModelDataChanged
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property CanConfigure As Boolean
        Get
            ' The permission is fetched on the first read only; the nullable field caches the
            ' result for the lifetime of this view model, so later permission changes are not
            ' seen.
            If _canConfigure Is Nothing Then
                Dim appInfo As ApplicationContext = _presenter.Host.AppInfo
                Dim core = _presenter.GetCoreWithException()
                Dim permissions As DataContainer = core.GetPermissions("ControlCenter_Parts_Konfiguration", "Form", appInfo)

                ' The "Read" entry of the permission container for the form
                ' "ControlCenter_Parts_Konfiguration" is converted with CBool and decides whether
                ' configuration is allowed.
                _canConfigure = CBool(permissions("Read"))
            End If

            Return _canConfigure.GetValueOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' Always the inverse of IsConfigMode. The IsConfigMode setter raises its notice with a string
    ''' literal, which must match this property name exactly as spelled.
    ''' </summary>
    Public ReadOnly Property IsConfigureEnabed As Boolean
        Get
            Return Not IsConfigMode
        End Get
    End Property

    Public Overrides Property IsConfigMode As Boolean
        Get
            Return MyBase.IsConfigMode
        End Get
        Set(value As Boolean)
            ' The base property holds the value; this override only adds notices for the two
            ' properties that depend on it.
            MyBase.IsConfigMode = value

            Me.OnPropertyChanged("IsConfigureEnabed")
            Me.OnPropertyChanged(NameOf(IsConfigProfiModePossible))
        End Set
    End Property

    Public Property IsConfigProfiMode As Boolean
        Get
            Return _isConfigProfiMode
        End Get
        Set(value As Boolean)
            Me.SetValue(_isConfigProfiMode, value, "IsConfigProfiMode")
            Me.OnPropertyChanged(NameOf(IsConfigProfiModePossible))
        End Set
    End Property

    ''' <summary>
    ''' Has no backing field; the setters of IsConfigMode and IsConfigProfiMode raise its change
    ''' notice.
    ''' </summary>
    Public ReadOnly Property IsConfigProfiModePossible As Boolean
        Get
            Return _isConfigMode And Not _isConfigProfiMode
        End Get
    End Property

    ''' <summary>
    ''' Needed because the getter below depends on the selected page, which can change without this
    ''' view model's knowledge; callers use it to refresh bindings.
    ''' </summary>
    Public Sub RefreshIsActivePageDetailVisible()
        OnPropertyChanged(NameOf(IsActivePageDetailVisible))
    End Sub

    Public Property IsActivePageDetailVisible As Boolean
        Get
            ' False when no page is selected.
            Dim selectedPage As DataEditPage = GetSelectedPage()
            Return selectedPage IsNot Nothing AndAlso selectedPage.IsSelectedAndDetailBereichVisible
        End Get
        Set(value As Boolean)
            ' Without a selected page the value is dropped, but the change notice is still raised,
            ' as it is on every assignment.
            Dim selectedPage As DataEditPage = GetSelectedPage()
            If (selectedPage IsNot Nothing) Then
                selectedPage.DetailVisible = value
            End If

            OnPropertyChanged(NameOf(IsActivePageDetailVisible))
        End Set
    End Property

    ''' <summary>
    ''' The constructor sets it from IsDataEditErfassungen, so only InputFDF parts start with a
    ''' visible details group.
    ''' </summary>
    Public Property IsDetailsGroupVisible As Boolean
        Get
            Return _isDetailsGroupVisible
        End Get
        Set(value As Boolean)
            Me.SetValue(_isDetailsGroupVisible, value, NameOf(IsDetailsGroupVisible))
        End Set
    End Property

    Public Property IsNavigationPartCollapsed As Boolean
        Get
            Return _isNavigationPartCollapsed
        End Get
        Set(value As Boolean)
            Me.SetValue(_isNavigationPartCollapsed, value, NameOf(IsNavigationPartCollapsed))
        End Set
    End Property

    Public Property BelegnummerFormatiert As String
        Get
            Return _belegnummerFormatiert
        End Get
        Set(value As String)
            Me.SetValue(_belegnummerFormatiert, value, "BelegnummerFormatiert")
        End Set
    End Property

    Public Property BelegartKlartext As String
        Get
            Return _belegartKlartext
        End Get
        Set(value As String)
            Me.SetValue(_belegartKlartext, value, "BelegartKlartext")
        End Set
    End Property

    ''' <summary>
    ''' Created on first access; AddPage passes this list to the page rows and detail groups so they
    ''' can add fields that have a sub part.
    ''' </summary>
    Private ReadOnly Property SubPartsIntern As List(Of DataEditField)
        Get
            If (_subParts Is Nothing) Then
                _subParts = New List(Of DataEditField)()
            End If

            Return _subParts
        End Get
    End Property

    ''' <summary>
    ''' AsReadOnly wraps the same list rather than copying it, so fields added later through
    ''' SubPartsIntern also appear here.
    ''' </summary>
    Public ReadOnly Property SubParts As ReadOnlyCollection(Of DataEditField)
        Get
            If (_subPartsReadOnlyCollection Is Nothing) Then
                _subPartsReadOnlyCollection = SubPartsIntern.AsReadOnly()

            End If

            Return _subPartsReadOnlyCollection
        End Get
    End Property

    ''' <summary>
    ''' True for ERPFDF and CustomFDF usage. IsDataEditErfassungen is true only for InputFDF, so any
    ''' other usage makes both false.
    ''' </summary>
    Public ReadOnly Property IsDataEditStammdaten As Boolean
        Get
            Return (Metadata.Usage = DataEditUsageEnum.ERPFDF OrElse Metadata.Usage = DataEditUsageEnum.CustomFDF)
        End Get
    End Property
    Public ReadOnly Property IsDataEditErfassungen As Boolean
        Get
            Return Metadata.Usage = DataEditUsageEnum.InputFDF
        End Get
    End Property

    Public ReadOnly Property IsTitleDetailVisible As Boolean
        Get
            Return IsDataEditErfassungen
        End Get
    End Property

    ''' <summary>
    ''' Example: an InputFDF part shows the title detail, so the button bar spans 1 column; an
    ''' ERPFDF part does not, so it spans 2.
    ''' </summary>
    Public ReadOnly Property ButtonBarColumnSpan As Integer
        Get
            If (Not IsTitleDetailVisible) Then
                Return 2
            End If

            Return 1
        End Get
    End Property

    Public Property ListPanelExists As Boolean
        Get
            Return _listPanelExists
        End Get
        Set(value As Boolean)
            Me.SetValue(_listPanelExists, value, NameOf(ListPanelExists))
        End Set
    End Property

    Public Property HideEditPanel As Boolean
        Get
            Return _hideEditPanel
        End Get
        Set(value As Boolean)
            Me.SetValue(_hideEditPanel, value, NameOf(HideEditPanel))
        End Set
    End Property

    ''' <summary>
    ''' Höhe des Listenbereichs (wird in der Konfiguration gespeichert).
    ''' </summary>
    Public Property ListPanelHeight As String
        Get
            ' The key includes Metadata.Name, so each data-edit part keeps its own height. If
            ' nothing is stored, the defaults 1* here and 2* for the edit panel are star sizes in
            ' a ratio of one to two.
            Dim result As String = TryGetConfigValue(Metadata.Name & ".ListPanelHeight")

            If (String.IsNullOrEmpty(result)) Then
                result = "1*"
            End If
            Return result
        End Get
        Set(value As String)
            ' Wert persistieren
            SetConfigValue(Metadata.Name & ".ListPanelHeight", value)

            ' Änderung melden
            OnPropertyChanged(NameOf(ListPanelHeight))
        End Set
    End Property

    ''' <summary>
    ''' Höhe des Bearbeitungsbereichs (wird in der Konfiguration gespeichert).
    ''' </summary>
    Public Property EditPanelHeight As String
        Get
            ' Falls back to 2* when no height is stored, which gives the edit panel twice the
            ' share of the list panel's 1*.
            Dim result As String = TryGetConfigValue(Metadata.Name & ".EditPanelHeight")
            If (String.IsNullOrEmpty(result)) Then
                result = "2*"
            End If
            Return result
        End Get
        Set(value As String)
            ' Wert persistieren
            SetConfigValue(Metadata.Name & ".EditPanelHeight", value)

            ' Änderung melden
            OnPropertyChanged(NameOf(EditPanelHeight))
        End Set
    End Property

    ''' <summary>
    ''' Breite des Detailbereichs (wird in der Konfiguration gespeichert).
    ''' </summary>
    Public Property DetailPanelWidth As String
        Get
            Dim result As String = TryGetConfigValue(Metadata.Name & ".DetailPanelWidth")
            If (String.IsNullOrEmpty(result)) Then
                ' Reached only when no width is stored. Without a selected page the detail area
                ' counts as collapsed. An open detail area gets 0.3* of the
                ' width, a collapsed one a fixed 32 pixels.
                Dim selectedPage As DataEditPage = GetSelectedPage()
                If selectedPage IsNot Nothing AndAlso selectedPage.DetailVisible Then
                    result = "0.3*"
                Else
                    result = "32px"
                End If
            End If
            Return result
        End Get
        Set(value As String)
            ' If Metadata is Nothing, the value is neither stored nor announced.
            If (Metadata IsNot Nothing) Then
                ' Wert persistieren
                SetConfigValue(Metadata.Name & ".DetailPanelWidth", value)

                ' Änderung melden
                OnPropertyChanged(NameOf(DetailPanelWidth))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Follows the navigation part's header height and is 0 without a navigation part; the
    ''' NavigationPartControl setter raises its notice.
    ''' </summary>
    Public ReadOnly Property ListPanelMinHeight As Double
        Get
            If NavigationPartControl IsNot Nothing Then
                Return NavigationPartControl.GetHeaderHeight()
            End If
            Return 0.0
        End Get
    End Property

    ''' <summary>
    ''' Empty string until a navigation part whose metadata instance is a ListPart with a function
    ''' set has been assigned.
    ''' </summary>
    Public ReadOnly Property NavigationFunctionSetKeyValue As String
        Get
            Return _navigationFunctionSetKeyValue
        End Get
    End Property

    Public ReadOnly Property SelectionFunctionSetKeyValue As String
        Get
            Return _selectionFunctionSetKeyValue
        End Get
    End Property

    ''' <summary>
    ''' Plain flag without change notification.
    ''' </summary>
    Public Property IgnoreNavigationSelectionMacroCallbacks As Boolean
        Get
            Return _ignoreNavigationSelectionMacroCallbacks
        End Get
        Set(value As Boolean)
            _ignoreNavigationSelectionMacroCallbacks = value
        End Set
    End Property

    Public Property NavigationPartControl As INavigationPartControl
        Get
            Return _navigationPartControl
        End Get
        Set(value As INavigationPartControl)
            ' Detaches the handler from the control being replaced so it no longer calls back into
            ' this view model.
            If _navigationPartControl IsNot Nothing Then
                RemoveHandler _navigationPartControl.ViewInitialized, AddressOf NavigationPartControl_ViewInitialized
            End If
            _navigationPartControl = value
            ' Both keys are reset on every assignment, so keys from an earlier part never survive;
            ' they stay empty unless the metadata's navigation part instance is a ListPart with
            ' the matching function sets.
            _navigationFunctionSetKeyValue = ""
            _selectionFunctionSetKeyValue = ""
            If Metadata.NavigationPartMetadata IsNot Nothing Then
                Dim partInstance As Object = Metadata.NavigationPartMetadata.Instance
                If TypeOf partInstance Is ListPart Then
                    Dim listPartInstance As ListPart = DirectCast(partInstance, ListPart)
                    If listPartInstance.FunctionSet IsNot Nothing Then
                        _navigationFunctionSetKeyValue = listPartInstance.FunctionSet.KeyValue
                    End If
                    If listPartInstance.SelectionPart IsNot Nothing AndAlso listPartInstance.SelectionPart.FunctionSet IsNot Nothing Then
                        _selectionFunctionSetKeyValue = listPartInstance.SelectionPart.FunctionSet.KeyValue
                    End If
                End If
            End If
            ' These three properties derive from the navigation control and have no setters of
            ' their own, so they are announced here.
            OnPropertyChanged(NameOf(NavigationPartControl))
            OnPropertyChanged(NameOf(HasNavigationPart))
            OnPropertyChanged(NameOf(ListPanelMinHeight))
            If value IsNot Nothing Then
                ' Removing before adding keeps a single subscription, however often the same
                ' control is assigned.
                RemoveHandler NavigationPartControl.ViewInitialized, AddressOf NavigationPartControl_ViewInitialized
                AddHandler NavigationPartControl.ViewInitialized, AddressOf NavigationPartControl_ViewInitialized
                ' Updates the presenter only; the _parentServiceGuid captured in the constructor
                ' keeps its old value. Assigning Nothing leaves the presenter's ParentServiceGuid
                ' unchanged.
                Presenter.ParentServiceGuid = value.ServiceGuid
            End If
        End Set
    End Property

    Public ReadOnly Property MasterTitle As String
        Get
            ' Empty string without a navigation part. The title belongs to the navigation control,
            ' so RefreshMasterTitle exists to announce changes to it.
            If (NavigationPartControl IsNot Nothing) Then
                Return NavigationPartControl.Title
            End If
            Return String.Empty
        End Get
    End Property

    Public Sub RefreshMasterTitle()
        OnPropertyChanged(NameOf(MasterTitle))
    End Sub

    ''' <summary>
    ''' Bei abhängigen Child-Dialogen wird das Kennzeichen lokal gehalten und zusätzlich am Main-ViewModel gesetzt.
    ''' Ansonsten wird das Kennzeichen der Basisklasse verwendet.
    ''' </summary>
    Public Overrides Property IsDialogDirty As Boolean
        Get
            ' For DependentChild the local field is returned; all other open modes use the base
            ' flag.
            If OpenMode = DialogOpenMode.DependentChild Then
                Return _isDialogDirty
            Else
                Return MyBase.IsDialogDirty
            End If
        End Get
        Set(value As Boolean)
            If OpenMode = DialogOpenMode.DependentChild Then
                ' IsDialogDirty des Main-ViewModels setzen
                Dim mainPartViewModel As PartViewModelBase = GetMainPartViewModel()

                ' When no main part view model is found, nothing is stored and the getter keeps
                ' returning the old value.
                If mainPartViewModel IsNot Nothing Then
                    ' Pushed to the main view model on every assignment; the local field and
                    ' DataChanged change only when the value actually differs.
                    mainPartViewModel.IsDialogDirty = value

                    If _isDialogDirty <> value Then
                        _isDialogDirty = value
                        RaiseDataChanged(Me, New EventArgs())
                    End If
                End If
            Else
                MyBase.IsDialogDirty = value
            End If


        End Set
    End Property

    Public Property ShowIsSavedHint As Boolean
        Get
            Return _showIsSavedHint
        End Get
        Set(value As Boolean)
            Me.SetValue(_showIsSavedHint, value, NameOf(ShowIsSavedHint))
        End Set
    End Property

#End Region

#Region "Methods"

#Region "IFieldHost"

    ''' <summary>
    ''' All configuration accessors forward to the presenter, so this view model keeps no
    ''' configuration store of its own.
    ''' </summary>
    Public Sub SetConfigValue(Of T)(key As String, val As T) Implements IFieldHost.SetConfigValue
        _presenter.SetConfigValue(key, val)
    End Sub

    Public Sub SetConfigValue(key As String, val As String) Implements IFieldHost.SetConfigValue
        _presenter.SetConfigValue(key, val)
    End Sub

    Public Function TryGetConfigValue(key As String) As String Implements IFieldHost.TryGetConfigValue
        Return _presenter.TryGetConfigValue(key)
    End Function

    Public Function GetConfigValue(Of T)(key As String, defaultValue As T) As T Implements IFieldHost.GetConfigValue
        Return _presenter.GetConfigValue(key, defaultValue)
    End Function

#End Region

    ''' <summary>
    ''' Creates the page with this view model as owner but does not add it; AddPage does that.
    ''' </summary>
    Public Function CreatePage(pageMetadata As DataPartPage) As DataEditPage
        Return New DataEditPage(pageMetadata, Me)
    End Function

    ''' <summary>
    ''' Adds the page and builds its groups from the metadata, in the order of their positions:
    ''' level-0 groups side by side in page rows (a group with StartNewRow opens a new row), the
    ''' other levels in the detail area. Fields with a sub part join SubParts.
    ''' </summary>
    Public Sub AddPage(page As DataEditPage, checkFieldCaptions As Dictionary(Of String, DataEditField), doubleFieldCaptions As List(Of DataEditField), uiDispatcher As Dispatcher, hiddenFieldsInDxConfig As HashSet(Of String), asyncPostInitializeTasks As IList(Of Task))
        ' The page is added before its groups are built, so PagesCollectionChanged reports a page
        ' that has no rows yet.
        Pages.Add(page)
        ' Reset on each call, so a page row never spans two pages.
        Dim pageRow As DataEditPageRow = Nothing
        ' Groups are matched by page name; a page that no group names ends up with no rows and no
        ' detail groups.
        For Each group In Metadata.FieldGroups.Where(Function(g) g.PageName = page.Name).OrderBy(Function(g) g.Position)
            Dim groupName = group.Name
            ' The query is deferred and runs whenever the receiver enumerates it; copying the
            ' group name into a local keeps the lambda off the loop variable.
            Dim fields = Metadata.Fields.Where(Function(f) f.GroupName = groupName).OrderBy(Function(f) f.Position)
            If group.Level > 0 Then
                page.AddDetailGroup(group, fields, checkFieldCaptions, doubleFieldCaptions, SubPartsIntern, uiDispatcher, hiddenFieldsInDxConfig, asyncPostInitializeTasks)
            Else
                ' Example: level-0 groups at positions 1, 2 and 3 with StartNewRow False, False
                ' and True give row 1 with groups 1 and 2, then row 2 with group 3. Detail groups
                ' in between do not close the current row.
                If pageRow Is Nothing OrElse group.StartNewRow Then
                    ' Row numbers start at 1 and follow the count of rows already on the page.
                    pageRow = New DataEditPageRow(Me, page, page.PageRows.Count + 1)
                    page.PageRows.Add(pageRow)
                End If
                pageRow.AddGroup(group, fields, checkFieldCaptions, doubleFieldCaptions, SubPartsIntern, uiDispatcher, hiddenFieldsInDxConfig, asyncPostInitializeTasks)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Waits until the controls of the fields of all pages have finished their initialization.
    ''' </summary>
    Public Function FinishControlInitsAsync() As Task
        ' One task per page; the result completes when all pages are done, is faulted if any page
        ' task faults, and completes immediately when there are no pages.
        Return Task.WhenAll(Pages.Select(AddressOf FinalizePrecreateControlsAsync))
    End Function

#End Region

#Region "Members"

    ''' <summary>
    ''' Copied from the presenter in the constructor and not updated when the NavigationPartControl
    ''' setter later changes the presenter's ParentServiceGuid.
    ''' </summary>
    Private _parentServiceGuid As Guid
    Private _presenter As DataEditPartControl

    Private _isCopyDialogOpen As Boolean
    Private _copyDataResponse As DataServiceExecuteResponse


    Private _failurePopupTimer As DispatcherTimer

    ' Kennzeichen, falls Record nicht existiert
    Private _dataRecordDoesnotExist As Boolean

    ' Sichert den vorherigen Layout String 
    Private _previousLayoutString As String

    ''' <summary>
    ''' Both document group view models are created in the constructor and never replaced by the
    ''' code here.
    ''' </summary>
    Private _mainDocumentGroupViewmodel As DataEditDocumentGroupViewModel = Nothing
    Private _detailDocumentGroupViewmodel As DataEditDocumentGroupViewModel = Nothing

    Private _state As DialogState
    Private _openMode As DialogOpenMode

    Private _title As String
    Private _recordsInfo As String
    Private _pages As ObservableCollection(Of DataEditPage)
    Private _isVisibleWaitIndicator As Boolean
    Private _waitIndicatorText As String
    Private _isDataPanelVisible1 As Boolean = True

    Private _openFailurePopup As Boolean

    Private _detailParentViewModel As PartViewModelBase
    ''' <summary>
    ''' Nothing means the permission has not been queried yet; see CanConfigure.
    ''' </summary>
    Private _canConfigure As Boolean?
    Private _isConfigMode As Boolean
    Private _isConfigProfiMode As Boolean

    Private _isDetailsGroupVisible As Boolean
    Private _isNavigationPartCollapsed As Boolean = False

    Private _belegnummerFormatiert As String
    Private _belegartKlartext As String

    ''' <summary>
    ''' Filled only through SubPartsIntern; _subPartsReadOnlyCollection wraps this same list once it
    ''' is created.
    ''' </summary>
    Private _subParts As List(Of DataEditField)
    Private _subPartsReadOnlyCollection As ReadOnlyCollection(Of DataEditField)

    Private _listPanelExists As Boolean
    Private _hideEditPanel As Boolean
    Private _navigationFunctionSetKeyValue As String
    Private _selectionFunctionSetKeyValue As String
    Private _ignoreNavigationSelectionMacroCallbacks As Boolean
    Private _navigationPartControl As INavigationPartControl

    Private _showIsSavedHint As Boolean

    Private _previousRecordCommand As DelegateCommand
    Private _nextRecordCommand As DelegateCommand
    Private _saveCommand As DelegateCommand

    Private _saveAndCloseCommand As DelegateCommand
    Private _abortCommand As DelegateCommand
    Private _switchConfigModeOnCommand As DelegateCommand
    Private _switchConfigModeOffCommand As DelegateCommand
    Private _switchConfigProfiModeOnCommand As DelegateCommand
    Private _switchConfigProfiModeOffCommand As DelegateCommand
    Private _saveOrRestoreConfigCommand As DelegateCommand

    ' Command für die Bedienung der ControlBox des Containerfensters
    Private _minimizeInControlBoxCommand As DelegateCommand
    Private _maximizeInControlBoxCommand As DelegateCommand
    Private _closeInControlBoxCommand As DelegateCommand

    Private _saveConfigCommand As DelegateCommand
    Private _loadConfigCommand As DelegateCommand

    Private _buttonShortcutTriggeredCommand As DelegateCommand


    Private _isInLoadData As Boolean
    Private _loadDataCallerInfo As String

#End Region

End Class

End Namespace
