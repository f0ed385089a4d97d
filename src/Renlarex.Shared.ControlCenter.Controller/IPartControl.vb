Imports System.Threading.Tasks
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' A part shown by a host (list, chart, tree, data edit...). PartControlBase implements it.
''' </summary>
Public Interface IPartControl
    Property AppContext As ControlCenterAppContext
    ''' <summary>
    ''' Takes the IPartMetadata interface, while BuildConfig returns a concrete PartMetadata and
    ''' PartConfigurationSaved receives one.
    ''' </summary>
    Function ApplyNewMetadata(metadata As IPartMetadata) As Task
    Function ApplySearchPhraseAsync(searchString As String) As Task
    Function BuildConfig() As PartMetadata
    Sub ClearViewForCaching()
    ReadOnly Property DataReferenceCache() As DataReferenceCache
    ''' <summary>
    ''' Returns an array of the concrete base class rather than IPartControl, so callers reach
    ''' PartControlBase members directly.
    ''' </summary>
    Function GetAllChildControls() As PartControlBase()
    Sub Initialize(metadata As IPartMetadata, refresh As Boolean)
    Property IsInitialized() As Boolean
    Sub PartConfigurationSaved(config As PartMetadata)
    Sub SaveChildConfigurations(serverCore As ICore, withUi As Boolean)
    Sub SearchInMessageBus(searchText As String)
    Property SharedParts As IEnumerable(Of Part)
    ''' <summary>
    ''' Mind the argument order: here detailed comes before refresh, while the next overload takes
    ''' refresh before detailed, so these Boolean pairs are easy to swap unnoticed.
    ''' </summary>
    Function UpdateAsync(detailed As Boolean, refresh As Boolean) As Task
    Function UpdateAsync(cancellationToken As System.Threading.CancellationToken, refresh As Boolean, detailed As Boolean) As Task
    ''' <summary>
    ''' Told apart from the other token overloads only by parameter types and order; here the token
    ''' is the second argument.
    ''' </summary>
    Function UpdateAsync(withData As Boolean, cancellationToken As System.Threading.CancellationToken, ignoreHighResourcesFlag As Boolean, deleteFilters As Boolean) As Task
    Function UpdateAsync(searchText As String, autoSearch As Boolean, cancellationToken As System.Threading.CancellationToken) As Task
    ' The part as hosts, dialogs and export reach it.
    ReadOnly Property Metadata As Part
    ReadOnly Property Host As IHost
    ReadOnly Property Title As String
    ReadOnly Property ServiceGuid As Guid
    Sub Initialize()
    ''' <summary>
    ''' DataEditPartControl calls this with True on its navigation part, after setting deferred
    ''' refresh when that part has a selection view model.
    ''' </summary>
    Sub Prepare(Optional ignoreHighResourcesFlag As Boolean = False)
    Sub Activate()
    Sub Deactivate()
    Sub Release()
    Sub Notify(token As String)
    ReadOnly Property CanEditProperties As Boolean
    Sub OpenProperties()
    ReadOnly Property CanClosePart As Boolean
    ReadOnly Property CanMinimizePanel As Boolean
    ReadOnly Property CanMaximizePanel As Boolean
    ReadOnly Property CanSwitchView As Boolean
    Sub SwitchView()
    ''' <summary>
    ''' DataEditPartControl passes its result as the application context of record reads, template
    ''' reads and data service calls.
    ''' </summary>
    Function GetSpecificAppContext() As ApplicationContext
    ' The links between master, detail, data search and data edit parts.
    Event AsyncLoadCompleted As AsyncLoadCompletedHandler
    Event ItemSelected As ItemSelectedHandler
    Event ItemSelectionChanging As ItemSelectionChangingHandler
    Property IsActive As Boolean
    ''' <summary>
    ''' DataEditPartControl looks up the BasePartService under this Guid and builds the record key
    ''' from its current key set when no drill-down key applies.
    ''' </summary>
    Property ParentServiceGuid As Guid
    Property MdeServiceGuid As Guid
    Property DataSearchServiceGuid As Guid
    Property DataEditServiceGuid As Guid
    Property HasMasterSelectedData As Boolean
    Property IsIndependentDetail As Boolean
    ''' <summary>
    ''' DataEditPartControl takes its core from here before reading a record or a record template.
    ''' </summary>
    Function GetCoreWithException() As IRealTimeDataCore
    ''' <summary>
    ''' Same parameter order as UpdateAsync(detailed, refresh); refresh defaults to False.
    ''' </summary>
    Sub Update(detailed As Boolean, Optional refresh As Boolean = False)
    Sub SaveConfiguration()
    Property TitleAddon As String
    Property PartIcon As System.Windows.Media.ImageSource
    Property PartIconOverlay As System.Windows.Media.ImageSource
    Property IsControlBoxVisible As Boolean
    Sub Highlight()
    Property StayInitialized As Boolean
    ' What the host asks when it opens, caches and reopens parts.
    Property Parameters As NamedParameters
    ReadOnly Property IsBusy As Boolean
    Sub CloseMainLightbox()
    Function PrepareToGetCachedForEmptyReopen() As Boolean
    Sub PrepareReopenFinished()
    Sub ShowSelectionDialogModal(parameters As SelectionDialogModalParameters)
    ' What configuration dialogs and field view models ask of the part.
    Function YesNoQuestion(messageText As String, Optional yesText As String = "", Optional noText As String = "", Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False) As [Shared].Controls.MessageYesNoCancelEnum
    Sub ErrorMessage(host As IHost, messageText As String, Optional showInNewDesign As Boolean = False)
    Sub ResetTimer()
    Sub SetKeyboardFocus()
    Sub Refresh()
    Sub RefreshView()
    Sub ShowWaitGraphic()
    Sub DeleteConfiguration()
    Sub LoadMetadata()
    Property Data As Object
    ''' <summary>
    ''' The Async overload below takes the same parameters and wraps the same result type in a Task.
    ''' </summary>
    Function GetDataFromDataReference(field As DataPartField, context As String, Optional expression As Renlarex.Core.Expressions.IExpression = Nothing, Optional useCache As Boolean = True) As System.Collections.ObjectModel.ObservableCollection(Of [Shared].Controls.DataFieldComboBoxEntry)
    Function GetDataFromDataReferenceAsync(field As DataPartField, context As String, Optional expression As Renlarex.Core.Expressions.IExpression = Nothing, Optional useCache As Boolean = True) As Task(Of System.Collections.ObjectModel.ObservableCollection(Of [Shared].Controls.DataFieldComboBoxEntry))
    ''' <summary>
    ''' Unlike the field overloads, this takes a DataReference, requires the expression and returns
    ''' a DataTable instead of combo box entries.
    ''' </summary>
    Function GetDataFromDataReference(dataReference As DataReference, context As String, expression As Renlarex.Core.Expressions.IExpression) As DataTable
End Interface
