Imports Renlarex.OfficeLine.Engine
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.OfficeLine.Shared
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows.Controls

''' <summary>
''' Contract between the dashboard host and one hosted part presenter. It is disposable, so whoever
''' creates a presenter also ends its lifetime. The cache calls IsEnviromentRevisionValidAsync to
''' decide whether a cached instance may be reused.
''' </summary>
Public Interface IHostPresenter
    Inherits IHost, IDisposable

    ''' <summary>
    ''' Raised so the host can read the presenter's properties again. The event does not say which
    ''' property changed.
    ''' </summary>
    Event PropertiesChanged()

    ''' <summary>
    ''' Starts the model processing
    ''' </summary>
    Function Initialize(mandantIn As Mandant, parameters As ParameterBag, client As Object) As Boolean?

    ''' <summary>
    ''' Gets the associated view
    ''' </summary>
    Function GetView() As UserControl

    ''' <summary>
    ''' Title-area counterpart of GetView. It is also a WPF UserControl.
    ''' </summary>
    Function GetTitleView() As UserControl

    Sub Activate()

    Sub Deactivate()

    ''' <summary>
    ''' Update singe part
    ''' </summary>
    Sub Update(mandant As Mandant, parameters As ParameterBag)

    ''' <summary>
    ''' Update singe part async
    ''' </summary>
    Function UpdateAsync(mandant As Mandant, parameters As ParameterBag, cancellationToken As CancellationToken) As Task

    ''' <summary>
    ''' Check if MDI form can be closed
    ''' </summary>
    Sub Notify(token As String)

    Sub Save()

    ''' <summary>
    ''' In current version only one
    ''' In future - for all views in cache
    ''' </summary>
    Sub UpdateView(message As String)

    ''' <summary>
    ''' Text for the hosting window's title. ShowWindowsNotification can change what is shown while
    ''' a status such as time tracking is active.
    ''' </summary>
    Function GetCaption() As String

    ''' <summary>
    ''' The Form events let the presenter ask its hosting window to close, maximize, minimize, or
    ''' show and hide itself.
    ''' </summary>
    Event FormClose()

    Event FormMaximize()

    Event FormMinimize()

    Event FormVisible(isVisible As Boolean)

    ''' <summary>
    ''' Gets part desired height
    ''' </summary>
    Function GetPartHeight() As Integer

    ''' <summary>
    ''' Gets part desired width
    ''' </summary>
    Function GetPartWidth() As Integer

    ''' <summary>
    ''' Gets help id
    ''' </summary>
    Function GetHelpID() As String

    ''' <summary>
    ''' Determines if user can close current form
    ''' </summary>
    Function CanUserCloseForm() As Boolean

    ''' <summary>
    ''' Visualize current status - example, change title when time tracking is active
    ''' </summary>
    Sub ShowWindowsNotification(text As String)

    ''' <summary>
    ''' Prepare empty, locked reopen with cache. Real action is done by calling Initialize() with empty file.
    ''' </summary>
    ''' <returns>returns true after disposing the current presentation model and all cache entries deleted</returns>
    Function PrepareToGetCachedForEmptyReopen() As Boolean

    ''' <summary>
    ''' Checks whether the enviroment's revision is still valid.
    ''' Enviroment has changed, e.g. when user opens Lohnart 1-XX in Personal and then close, open profile, move tenant and open it again.
    ''' The cache in the service is empty because of profile restart for new tenant, the revision is the same, ChangeNotifiation not transfered.
    ''' The payslip in Personal is using the enviroment's revision. When user presses Refresh Data in LDE,
    ''' the Lohnart's datatable is filled from FC's cache and enviroment revision from LDE compared with the one from FC is the same, no refetching happens
    ''' </summary>
    Function IsEnviromentRevisionValid() As Boolean

    ''' <summary>
    ''' Checks whether the enviroment's revision is still valid.
    ''' Enviroment has changed, e.g. when user opens Lohnart 1-XX in Personal and then close, open profile, move tenant and open it again.
    ''' The cache in the service is empty because of profile restart for new tenant, the revision is the same, ChangeNotifiation not transfered.
    ''' The payslip in Personal is using the enviroment's revision. When user presses Refresh Data in LDE,
    ''' the Lohnart's datatable is filled from FC's cache and enviroment revision from LDE compared with the one from FC is the same, no refetching happens
    ''' </summary>
    Function IsEnviromentRevisionValidAsync() As Task(Of Boolean)

    ''' <summary>
    ''' Prepare reopen async
    ''' </summary>
    Function PrepareReopenAsync() As Task

    ''' <summary>
    ''' Is called when PrepareReopenAsync() finished the work. All reopen actions, like network roundtrips or db calls can be pefromed from now
    ''' </summary>
    Sub PrepareReopenFinished()

    ''' <summary>
    ''' Disable user input on View and return disposeable scope. User input can be enabled after scope is disposed
    ''' </summary>
    Function BlockUserInput() As IDisposable

    ''' <summary>
    ''' True while at least one scope from BlockUserInput is still open.
    ''' </summary>
    ReadOnly Property UserInputIsBlocked As Boolean

    ''' <summary>
    ''' When the presenter was created. The cache compares it with the current date.
    ''' </summary>
    ReadOnly Property CreatedAt As DateTime
End Interface
