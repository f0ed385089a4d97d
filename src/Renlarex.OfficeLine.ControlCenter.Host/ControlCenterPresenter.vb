Imports Renlarex.OfficeLine.Engine
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.ControlCenter.Dialogs.AddPartDialog
Imports Renlarex.Shared.ControlCenter.Controller.ControlCenter.Dialogs.PageConfiguration
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen
Imports Renlarex.Shared.Wpf.DragDock
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Browser
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Chart
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Settings.OfficeLine
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Net
Imports System.IO
Imports Renlarex.OfficeLine.Security

Partial Public Class ControlCenterPresenter
    Inherits ControlCenterHostBase
    Implements INotifyPropertyChanged, ITestCompleteControlCenterHost

    ''' <summary>
    ''' Page numbering starts at 1 here. Elsewhere in this class a page index of 0 means "no
    ''' specific page": InplaceDrilldown skips the tab switch for it, and SetupPart uses the pool's
    ''' overload without a page.
    ''' </summary>
    Public Sub New()
        SharedFunctions.InitializeLocalization()
        HostConfig = New HostSettings()
        HostConfig.CurrentPageIndex = 1
    End Sub

    ''' <summary>
    ''' Set only at the end of a successful Initialize. CheckViewReadiness needs it before starting
    ''' the server run, and UpdateParts calls Initialize again while it is False.
    ''' </summary>
    Private _isInitialized As Boolean = False
    ''' <summary>
    ''' The lock object is the presenter instance itself, so CheckViewReadiness serialises with any
    ''' other code that locks on this presenter.
    ''' </summary>
    Private _lockObject As Object = Me
    Private _hasHostErrors As Boolean = False
    ''' <summary>
    ''' Initialize sets this when the settings bag holds a "Hidden" key. After a hidden start the
    ''' server-init function skips loading settings, sets _wasHidden and clears this flag.
    ''' ActivateParts then sees _wasHidden, starts the server initialisation again and clears it, so
    ''' the skipped settings load happens on the first activation.
    ''' </summary>
    Private _isHidden As Boolean
    Private _wasHidden As Boolean = False
    Private _isSageAktuellPageOk As Nullable(Of Boolean) = Nothing
    ''' <summary>
    ''' Holds a warning from Initialize when the browser could not be started.
    ''' InitializeServerCompletion shows it once and then resets it to an empty string.
    ''' </summary>
    Private _userWarningMessage As String = ""

    ''' <summary>
    ''' Token source of the latest server-initialisation run. Each new run cancels the previous one,
    ''' so only the most recent run applies its results.
    ''' </summary>
    Private _lastCancellationTokenSource As CancellationTokenSource
    ''' <summary>
    ''' Starts True and is cleared by SetApplicationProperties when the permission check fails.
    ''' LoadUserParts copies it to the add-part and configuration buttons of the title bar.
    ''' </summary>
    Private _hasConfigurationPermissions As Boolean = True
    Private _mandant As Mandant
    Private _currentBag As ParameterBag

    Private _titleBarViewModel As TitleBarViewModel
    Private _controlCenterViewModel As ControlCenterViewModel

#Region "ViewModels"

    ''' <summary>
    ''' Gibt das Präsentationsmodell der Titelleiste zurück und erzeugt dieses bei Bedarf.
    ''' </summary>
    ''' <value>
    ''' Das Präsentationsmodell der Titelleiste.
    ''' </value>
    Friend ReadOnly Property TitleBar As TitleBarViewModel
        Get
            ' The view model is created on first access and reused afterwards, with this presenter
            ' as its host.
            If _titleBarViewModel Is Nothing Then
                _titleBarViewModel = New TitleBarViewModel(Me)
            End If

            Return _titleBarViewModel
        End Get
    End Property

    ''' <summary>
    ''' Gibt das Präsentationsmodell für das Einsatzzentrum wieder.
    ''' </summary>
    Friend ReadOnly Property Cockpit As ControlCenterViewModel
        Get
            ' Same lazy creation as TitleBar. Almost every member reaches the part pool and the
            ' views through this property, so the first of them builds the view model.
            If _controlCenterViewModel Is Nothing Then
                _controlCenterViewModel = New ControlCenterViewModel(Me)
            End If

            Return _controlCenterViewModel
        End Get
    End Property

#End Region

    Private _isTitleViewReady As Boolean = False
    ''' <summary>
    ''' Titelansicht bereit.
    ''' </summary>
    ''' <value>
    ''' Ja, wenn die Titelansicht bereit ist, sonst Nein.
    ''' </value>
    Public Property IsTitleViewReady As Boolean
        Get
            Return _isTitleViewReady
        End Get
        Set(value As Boolean)
            ' Every assignment re-checks readiness, whatever the value. An assignment made while
            ' the other flag and _isInitialized are already True starts a new server run and
            ' cancels any running one.
            _isTitleViewReady = value
            CheckViewReadiness()
        End Set
    End Property

    Private _isContentViewReady As Boolean = False
    ''' <summary>
    ''' Inhaltsansicht bereit.
    ''' </summary>
    ''' <value>
    ''' Ja, wenn die Inhaltsansicht bereit ist, sonst Nein.
    ''' </value>
    Public Property IsContentViewReady As Boolean
        Get
            Return _isContentViewReady
        End Get
        Set(value As Boolean)
            _isContentViewReady = value
            CheckViewReadiness()
        End Set
    End Property

    Private _isMaximized As Boolean
    ''' <summary>
    ''' Hauptfenster maximiert.
    ''' </summary>
    Friend Property IsMaximized As Boolean
        Get
            Return _isMaximized
        End Get
        Set(value As Boolean)
            ' This setter, like the other notifying setters below, raises PropertyChanged on every
            ' assignment, even when the value does not change.
            _isMaximized = value
            OnPropertyChanged("IsMaximized")
        End Set
    End Property

    ''' <summary>
    ''' Starts True, so the first Activate runs ActivateParts. Deactivate(Boolean) deactivates the
    ''' parts only while this is False.
    ''' </summary>
    Private _isDeactivated As Boolean = True
    Friend Property IsDeactivated() As Boolean
        Get
            Return _isDeactivated
        End Get
        Set(ByVal value As Boolean)
            _isDeactivated = value
            OnPropertyChanged("IsDeactivated")
        End Set
    End Property

    Private _hostConfig As HostSettings
    Friend Property HostConfig() As HostSettings
        Get
            Return _hostConfig
        End Get
        Set(ByVal value As HostSettings)
            _hostConfig = value
            OnPropertyChanged("HostConfig")
        End Set
    End Property

    Private _showCenter As Boolean = False
    Friend Property ShowCenter() As Boolean
        Get
            Return _showCenter
        End Get
        Set(ByVal value As Boolean)
            _showCenter = value
            OnPropertyChanged("ShowCenter")
        End Set
    End Property

    Private _hideCenter As Boolean = False
    Friend Property HideCenter() As Boolean
        Get
            Return _hideCenter
        End Get
        Set(ByVal value As Boolean)
            _hideCenter = value
            OnPropertyChanged("HideCenter")
        End Set
    End Property

    ''' <summary>
    ''' Activate sets this to 1. Deactivate(True) lowers it to 0.6, but only when
    ''' HostConfig.UseDimming is set.
    ''' </summary>
    Private _dimmer As Double = 1
    Friend Property Dimmer() As Double
        Get
            Return _dimmer
        End Get
        Set(ByVal value As Double)
            _dimmer = value
            OnPropertyChanged("Dimmer")
        End Set
    End Property

    Private _firstdayinmonth As Boolean = False
    Friend Property FirstDayInMonth() As Boolean
        Get
            Return _firstdayinmonth
        End Get
        Set(ByVal value As Boolean)
            _firstdayinmonth = value
            OnPropertyChanged("FirstDayInMonth")
        End Set
    End Property

    ''' <summary>
    ''' Performs a blocking GET with a 5000 ms timeout and returns the whole response body as text.
    ''' GetResponse throws a WebException on a timeout or an error status, and nothing here catches
    ''' it.
    ''' </summary>
    Private Function GetHtmlPage(Uri As String) As String
        Dim result As String = String.Empty
        Dim req As HttpWebRequest = DirectCast(WebRequest.Create(Uri), HttpWebRequest)
        req.Timeout = 5000
        ' timeout 5000 ms
        req.Method = "GET"
        req.ContentType = "text/plain"

        Using resp As HttpWebResponse = DirectCast(req.GetResponse(), HttpWebResponse)

            Dim status = resp.StatusCode
            Dim receive = resp.GetResponseStream()

            Using sr As StreamReader = New StreamReader(receive)
                result = sr.ReadToEnd()
            End Using


        End Using
        Return result

    End Function


    ''' <summary>
    ''' Prüfung der Aktuell-Homepage.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' Die Prüfung wurde komplett entfernt.
    ''' </remarks>
    Public Function CheckSageAktuellConditions() As Boolean
        ' Returns False on every call, whatever the presenter's state.
        Return False

    End Function

    ''' <summary>
    ''' Initialisiert das Präsentationsmodell.
    ''' </summary>
    ''' <param name="mandantIn">
    ''' Aktuelles Mandantenobjekt.
    ''' </param>
    ''' <param name="settings">
    ''' Liste der von der ClientShell übergebenen Einstellungen.
    ''' </param>
    ''' <param name="client">
    ''' Browser-Instanz.
    ''' </param>
    ''' <returns>
    ''' Dem Rückgabewert wird nur Interessen entgegengebracht, wenn das Präsentationsmodell im Browser
    ''' gehostet wird.Dann dient dieser dazu, der ClientShell mitzuteilen, ob die Initialisierung erfolgreich
    ''' durchgeführt wurde.
    ''' </returns>
    Public Overrides Function Initialize(mandantIn As Mandant, settings As ParameterBag, _
                                         client As Object) As Boolean?

        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Initialize()")

        Try
            ' The mandant and the bag are kept so that UpdateParts can call Initialize again with
            ' the same arguments when an earlier attempt did not complete.
            _mandant = mandantIn
            _currentBag = settings

            ClientLink = client
            ' Only the presence of a "Hidden" key counts; its value is ignored. The flag is never
            ' reset here, so a later call without the key still leaves a pending hidden start in
            ' place.
            For Each settingName In settings.Keys
                If settingName.Equals("Hidden") Then
                    _isHidden = True
                End If
            Next

            ' SEOS info
            Dim reg As Renlarex.Core.Settings.IRegistryAccess = CType(ConfigurationService.ConfigurationAccess, ConfigurationAccess).CurrentUser

            ' Reads the last-login timestamp stored for the current user and opens a news page
            ' when this is the first start in a new month.
            If reg IsNot Nothing Then
                Dim lastLogin = reg.QueryValueString("Options", "LastLogin", "")

                ' If LastLogin is missing or does not parse, the exception is swallowed and date1
                ' keeps DateTime's default value. That value is earlier than now, so the news page
                ' opens in that case too.
                Dim date1 As DateTime
                Try
                    date1 = DateTime.Parse(lastLogin, System.Globalization.CultureInfo.InvariantCulture)

                Catch ex As Exception

                End Try

                If date1 < DateTime.Now Then
                    ' Example: a last login in month 3 of the same year, with now in month 5,
                    ' opens the page, and so does any login in an earlier year. A login earlier in
                    ' the current month fails both checks and opens nothing.
                    If date1.Year < DateTime.Now.Year OrElse date1.Month < DateTime.Now.Month Then
                        ' With IsSOOE set, the address is started through SEOSHelpers. Otherwise a
                        ' shell-executed Process is used, so the system's default handler opens
                        ' the address.
                        If ConfigurationService.CommonSettings.IsSOOE Then
                            ' Seos
                            SEOSHelpers.SEOSStartProgram("https://inproduct.example/category/news")
                        Else
                            Try
                                Dim p As New Process()
                                p.StartInfo.UseShellExecute = True
                                p.StartInfo.FileName = "https://inproduct.example/category/news"
                                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                                p.Start()

                            Catch e1 As Exception
                                ' A failed start is only logged, and the warning is kept for
                                ' InitializeServerCompletion, so Initialize still completes and
                                ' returns True.
                                TraceLog.Logger.LogWarning(e1.Message)
                                _userWarningMessage = My.Resources.SageAktuellKeinBrowserFormat("https://inproduct.example/category/news")
                            End Try
                        End If
                    End If
                End If

            End If

            If reg IsNot Nothing Then
                ' The current time is written in the invariant culture, matching the invariant
                ' parse above, so the next start compares against this login.
                reg.SetValue("Options", "LastLogin", DateTime.Now.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If

            Call InitAppInfo()

            ' Empties the cockpit without saving page or export settings; only disposal saves.
            Clear(False)

            SetApplicationProperties(mandantIn, settings, True)

            ' Set before CheckViewReadiness, so that call can start the server connection if both
            ' views already reported ready. If the views report later, their setters start it
            ' instead.
            _isInitialized = True

            ' Prüfe, ob Bedingungen für die Initialisierung des Servers gegeben sind.
            Call CheckViewReadiness()
            Return True
        Catch e As ServerConfiguration.ServerConfigurationException
            Cockpit.ShowError(e)
            Return False

        Catch e As Exception
            TraceLog.Logger.LogError(e)

            Cockpit.ShowError(My.Resources.InitializeMethodErrorBase)
            Return False

        End Try
    End Function

    Public Overrides Function GetTitleView() As UserControl
        Dim view As UserControl = Nothing

        ' OnKeyDown is attached only when the title bar is initialised for the first time, so
        ' repeated GetTitleView calls do not attach it again.
        If Not TitleBar.IsInitialized Then
            TitleBar.Initialize()
            view = TitleBar.GetView()
            AddHandler view.KeyDown, AddressOf OnKeyDown
        Else
            view = TitleBar.GetView()
        End If

        Return view

    End Function


    Public Overrides Function GetView() As UserControl

        Dim view As UserControl = Nothing

        ' Nehme gleich View ab
        If Not Cockpit.IsInitialized Then
            ' Same guard as in GetTitleView: the key handler is attached to the content view only
            ' once.
            Cockpit.Initialize()
            view = Cockpit.GetView()
            AddHandler view.KeyDown, AddressOf OnKeyDown
        Else
            view = Cockpit.GetView()
        End If

        Return view

    End Function

    Public Overrides Function UpdateAsync(mandantIn As Mandant, parameterBag As ParameterBag,
               cancellationToken As System.Threading.CancellationToken) As Task
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Update()")

        Try
            ' Errors such as a missing ApplicationId are only logged, and the base update still
            ' runs. initializeUI is False here, so zoom and maximised state are not reapplied.
            SetApplicationProperties(mandantIn, parameterBag, False)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try

        Return MyBase.UpdateAsync(mandantIn, parameterBag, cancellationToken)
    End Function

    Public Overrides Sub Save()
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Save()")

        ' The layout is synchronised first, so the page and part settings written afterwards
        ' reflect the current arrangement. Any error stops the remaining steps and is only logged.
        Try
            ' Synchronisiere die Layoutinformationen.
            Cockpit.SynchroniseLayout()

            ' Speichert die aktuelle Seitenkonfiguration (momentan das Seitenlayout)
            SavePageSettings()

            ' Speichert die Partkonfigurationen
            SaveParts()
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Protected Overrides Sub DisposeManaged()
        ' Speicher freigeben
        MemoryCache.Clear()

        ' SaipCountCCParts receives the part list before Clear(True) runs, while the parts are
        ' still in the pool.
        SaipCountCCParts(Cockpit.PartsPool.Parts)

        ' Clear(True) also saves page and export settings, which need AppInfo and the core. It
        ' therefore runs before AppInfo is disposed and the core is released.
        Clear(True)
        TitleBar.Dispose()
        Cockpit.Dispose()

        If Not (AppInfo Is Nothing) Then
            AppInfo.Dispose()
        End If

        CoreFactory.GetCore.Release()

        ClientLink = Nothing
        _currentBag = Nothing
        _mandant = Nothing
    End Sub

    Public Overrides Sub Notify(token As String)
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Notify({0})", token)

        ' The token is passed unchanged to the cockpit's NotifyParts.
        Cockpit.NotifyParts(token)
    End Sub

    Public Overrides Sub Activate()
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Activate()")

        ' Parts are activated only when they were deactivated and no lightbox dialog is open. The
        ' dimmer is reset to full in every case.
        If IsDeactivated AndAlso Not TitleBar.IsLightBoxOpened Then
            ActivateParts()
        End If

        Dimmer = 1.0
    End Sub

    Public Overrides Sub Deactivate()
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.Deactivate()")

        Deactivate(True)
    End Sub

    ''' <summary>
    ''' The dialogs call this with False, so the parts stop but the background keeps full
    ''' brightness. The public Deactivate passes True.
    ''' </summary>
    Public Overloads Sub Deactivate(ByVal dimmBackground As Boolean)
        If Not IsDeactivated Then
            DeactivateParts()
        End If

        If HostConfig.UseDimming Then
            If dimmBackground Then
                Dimmer = 0.6
            End If
        End If
    End Sub

    Public Overrides Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter)
        ' The drill-down id is empty, so both the lookup of an existing part and core.GetPart run
        ' without a specific configuration id.
        InplaceDrilldown(partName, parameter, String.Empty)
    End Sub

    Public Overrides Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter, newDrillDownId As String)
        TraceLog.Logger.LogVerbose("ControlCenterPresenter.InplaceDrilldown()")

        If String.IsNullOrEmpty(partName) Then
            TraceLog.Logger.Error("Es wurde kein PartName angegeben.")
            Return
        End If

        If parameter Is Nothing Then
            TraceLog.Logger.Error("Es wurden keine Parameter angegeben.")
            Return
        End If

        ' An existing in-place drill-down part with the same name and caller is reused: its
        ' parameter is replaced and it is updated, so no second part is created.
        Dim hostedPart = GetHostedPart(partName, parameter.CallerId, String.Empty)
        If hostedPart IsNot Nothing Then
            ' Part ist bereits vorhanden
            hostedPart.Metadata.Drilldown = parameter
            hostedPart.Update(True, False)
        Else

            ' ---------------------------------------------------------

            Dim core As IRealTimeDataCore = CoreFactory.GetCore
            Dim part As Part = Nothing

            ' Without an initialised core no metadata can be fetched, so part stays Nothing and
            ' the method logs and returns.
            If core.IsInitialized Then
                part = core.GetPart(partName, newDrillDownId, AppInfo)
            End If

            If part Is Nothing Then
                TraceLog.Logger.LogError("Es konnten keine Metadaten für das Part '{0}' ermittelt werden.", partName)
                Return
            End If

            ' Anzeigeposition der Ergebnisliste auf seiten des Hosts.
            part.Layout = New PartLayout With {.PageIndex = HostConfig.CurrentPageIndex}

            ' The server-side configuration is created from the part placed on the current page.
            ' Its configuration id is copied to the control further down.
            Dim partConfiguration = core.CreatePart(part, AppInfo)

            If partConfiguration Is Nothing Then
                TraceLog.Logger.LogError("Für das Part '{0}' konnte keine Konfiguration angelegt werden.", partName)
                Return
            End If

            part.Drilldown = parameter

            ' ---------------------------------------------------------

            Select Case part.Type
                ' Part types other than these four leave hostedPart Nothing, so nothing is set up
                ' or highlighted.
                Case PartType.Browser
                    hostedPart = New BrowserPartControl(Me, DirectCast(part, BrowserPart), False)
                Case PartType.Chart
                    hostedPart = New ChartPartControl(Me, DirectCast(part, ChartPart), False)
                Case PartType.Link
                    hostedPart = New LinkPartControl(Me, DirectCast(part, LinkPart), False)
                Case PartType.List
                    hostedPart = New ListPartControl(Me, DirectCast(part, ListPart), False)
            End Select

            If hostedPart IsNot Nothing Then
                ' The layout height is taken from the metadata height. SetupPart then activates
                ' the part, places it on the current page in an existing column, and prepares it
                ' with ignoreHighResources True.
                hostedPart.Metadata.Layout.Height = hostedPart.Metadata.Height
                hostedPart.Metadata.ConfigurationId = partConfiguration.ConfigurationId

                ' Drilldown oder Neuladen
                SetupPart(hostedPart, True, HostConfig.CurrentPageIndex, False, True)
            End If
        End If

        If hostedPart IsNot Nothing Then
            ' If the part lies on a page other than the one shown, the title bar's tab header
            ' switches to that page before the part is highlighted. Example: a part on page 3
            ' while page 1 is shown sets the header to 3.
            If hostedPart.Metadata.Layout.PageIndex <> 0 AndAlso _
                hostedPart.Metadata.Layout.PageIndex <> HostConfig.CurrentPageIndex Then
                TitleBar.GetView.TabHeader.Page = hostedPart.Metadata.Layout.PageIndex
            End If

            hostedPart.Highlight()
        End If
    End Sub

    Friend Sub ShowPropertiesDialog()
        Dim core As IRealTimeDataCore = CoreFactory.GetCore

        ' The dialog opens only with an initialised core and no host errors. The parts are stopped
        ' without dimming and the lightbox flag is set, so Activate calls do nothing until
        ' DialogClosed clears the flag again.
        If core.IsInitialized AndAlso Not Me._hasHostErrors Then
            Dim picd As New ControlCenterPageConfigurator(Me, HostConfig)
            AddHandler picd.SavePageConfig, AddressOf HandleSavePageConfigData
            AddHandler picd.DialogClosed, AddressOf HandleDialogClosed

            Call Deactivate(False)

            Me.TitleBar.IsLightBoxOpened = True


            picd.Open(Cockpit.GetView.ControlCenterGrid)
        End If
    End Sub

    Friend Sub ShowAddPartsDialog()
        Dim core As IRealTimeDataCore = CoreFactory.GetCore

        If core.IsInitialized AndAlso Not Me._hasHostErrors Then
            ' The wait cursor is set before the dialog presenter is built. Server and client
            ' exceptions from building or opening it show their own message; any other error shows
            ' a generic text.
            Mouse.OverrideCursor = Cursors.Wait

            Try
                Dim app As New AddPartDialogPresenter(Me, HostConfig, Cockpit.PartCount)

                AddHandler app.AddPartSelected, AddressOf HandleAddPart
                AddHandler app.DialogClosed, AddressOf HandleDialogClosed

                Call Deactivate(False)

                Me.TitleBar.IsLightBoxOpened = True

                app.Open(Cockpit.GetView.ControlCenterGrid)
            Catch ex As ServerException
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As ClientException
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As Exception
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, My.Resources.InitializeMethodErrorBase, MessageType.Error, "", "", "", False, True, False, Nothing)
            End Try
        End If
    End Sub

    Friend Sub ChangePage(page As Integer, oldPage As Integer)
        ' The cockpit switches the content and the title bar records the new page. OnKeyDown
        ' passes the current index as the old page.
        Cockpit.ChangePage(page, oldPage)
        TitleBar.CurrentPage = page
    End Sub

    Friend Sub Hide()
        CallClientMethod("gbControlCenterHide()")
    End Sub

    Friend Sub Show()
        CallClientMethod("gbControlCenterShow()")
    End Sub

    ''' <summary>
    ''' Setzt das Hauptfenster vom Maximiert-Zustand wieder auf Aktualgrösse.
    ''' </summary>
    Friend Sub MaximizeRestore()
        ' Toggles between the two client window states and flips IsMaximized to match. Its first
        ' value comes from the bag's "Zoomed" entry.
        If IsMaximized Then
            CallClientMethod("gbDoMdi()")
            IsMaximized = False
        Else
            CallClientMethod("gbDoMaximize()")
            IsMaximized = True
        End If
    End Sub

    Friend Sub GoToBackground()
        CallClientMethod("gbControlCenterBackground()")
    End Sub

    ''' <summary>
    ''' Ruft für alle Parts die Methoden Initialize, Prepare, Activate und Refresh auf.
    ''' </summary>
    Friend Sub SetupParts()
        ' Used after LoadUserParts. Each part is prepared with ignoreHighResources False and
        ' activated unconditionally, unlike SetupPart, where activation is optional.
        If Cockpit.PartsPool Is Nothing Then
            Return
        End If

        For Each partControl In Cockpit.PartsPool.Parts
            partControl.Initialize()
            partControl.Prepare(False)
            partControl.Activate()
            partControl.Refresh()
        Next
    End Sub

    ''' <summary>
    ''' Updated die Parts
    ''' </summary>
    ''' <param name="currentPageOnly">
    ''' Nur die Parts der aktuellen Seite aktualisieren.
    ''' </param>
    Friend Sub UpdateParts(currentPageOnly As Boolean)

        Dim createCore As IRealTimeDataCore = CoreFactory.GetCore

        ' Kopie der Scrollkoordinaten erstellen, weil die Listen anscheinend das ScrollViewer Objekt bemühen
        ' und damit die Koordinaten verstellen.
        Dim leftRightScroll As Double

        ' Three cases. If not yet initialised, Initialize runs again and the method stops
        ' afterwards either way; on success, Initialize's own readiness check may start the server
        ' run. If the core is not initialised, a server run starts and nothing is updated.
        ' Otherwise the parts are updated.
        If Not Me._isInitialized Then
            If Not Me.Initialize(Me._mandant, Me._currentBag, Me.ClientLink) = True Then
                Return
            End If
        ElseIf createCore.IsInitialized = False Then
            InitializeServerAsync()
            Return
        Else

            leftRightScroll = Cockpit.GetView.TabHost.ScrollPosition

            ' Update aller Parts
            For Each p In Cockpit.PartsPool.Parts
                ' And binds tighter than Or, so this reads (currentPageOnly And onCurrentPage) Or
                ' Not currentPageOnly. With False every part updates. With True only parts whose
                ' PageIndex equals CurrentPageIndex update, for example the page-2 parts while
                ' page 2 is shown.
                If currentPageOnly And p.Metadata.Layout.PageIndex = HostConfig.CurrentPageIndex Or Not currentPageOnly Then
                    p.Update(False, False)
                End If
            Next

            ' Position festlegen
            Cockpit.GetView.TabHost.UpdateLayout()
            ' UpdateLayout runs before the saved horizontal position is written back, so the
            ' restored value applies to the final layout.
            Cockpit.GetView.TabHost.ScrollPosition = leftRightScroll
        End If
    End Sub

    Friend Sub ActivateParts()
        If Cockpit.PartsPool IsNot Nothing Then
            ' After a hidden start the settings load was skipped, so the first activation starts
            ' the server initialisation again. That run continues asynchronously while the
            ' existing parts are activated below.
            If _wasHidden = True Then
                InitializeServerAsync()
                _wasHidden = False
            End If

            For Each p In Cockpit.PartsPool.Parts
                If p IsNot Nothing Then
                    p.Activate()
                End If
            Next
        End If

        ' This is set even when the pool is Nothing. Activate will therefore not call
        ' ActivateParts again until DeactivateParts has run.
        Me.IsDeactivated = False
    End Sub

    Friend Sub DeactivateParts()
        If Cockpit.PartsPool Is Nothing Then
            Return
        End If

        For Each p In Cockpit.PartsPool.Parts
            If p IsNot Nothing Then
                p.Deactivate()
            End If
        Next

        Me.IsDeactivated = True
    End Sub

    Friend Function GetDrilldownChildren(id As String) As IEnumerable(Of IPartControl)
        ' The query is deferred, so it reads the pool's contents at the time it is enumerated. It
        ' matches in-place drill-down parts whose CallerId equals id.
        Return Cockpit.PartsPool.Parts.Where( _
            Function(p) p.Metadata IsNot Nothing AndAlso p.Metadata.Drilldown IsNot Nothing AndAlso _
                p.Metadata.Drilldown.IsInplace AndAlso String.Equals(id, p.Metadata.Drilldown.CallerId))
    End Function

    Friend Function RemovePart(part As IPartControl) As Boolean
        If part Is Nothing Then
            Return False
        End If

        Dim core = CoreFactory.GetCore

        Try

            ' The pool entry is removed only when the core confirms the deletion. On a False
            ' result or any exception the part stays in the pool and False is returned.
            If core.DeletePart(part.Metadata.KeyValue, part.Metadata.Type, part.Metadata.ConfigurationId, AppInfo) Then
                part.Deactivate()
                part.Release()

                Cockpit.PartsPool.Parts.Remove(part)

                Return True
            End If
        Catch ex As ClientException
            ShowCustomMessageBox(GetView, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
        Catch ex As ServerException
            ShowCustomMessageBox(GetView, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            ShowCustomMessageBox(GetView, My.Resources.UpdateMethodErrorBase, MessageType.Error, "", "", "", False, True, False, Nothing)
        End Try

        Return False
    End Function

    Friend Sub RemoveDrilldownChildren(ByVal children As IEnumerable(Of IPartControl))
        Dim removeList As List(Of IPartControl)
        Dim targetHost As DragDockPanelHost
        Dim partControl As IPartControl
        Dim drilldownConfigurationId As String
        Dim targetPanel As DragDockPanel

        If children Is Nothing Then
            Return
        End If

        removeList = New List(Of IPartControl)

        ' ToList takes a snapshot because RemovePart later changes the pool that
        ' GetDrilldownChildren reads. The recursive call handles each child's own children first:
        ' for a chain A → B → C, C is deleted inside the nested call before B is deleted here.
        For Each child As IPartControl In children.ToList()
            drilldownConfigurationId = child.Metadata.ConfigurationId

            removeList.Add(child)

            ' Rekursiv die Kindelemente einsammeln.
            RemoveDrilldownChildren(GetDrilldownChildren(drilldownConfigurationId))

            targetPanel = Nothing
            targetHost = Nothing

            ' Panel selektieren.
            For Each host As DragDockPanelHost In Cockpit.GetView.TabHost.Hosts
                For Each panel As DragDockPanel In host.Children
                    ' Each panel's Content must be an IPartControl, otherwise DirectCast throws.
                    ' If several panels match, the last one found is the one removed.
                    partControl = DirectCast(panel.Content, IPartControl)

                    If partControl.Metadata IsNot Nothing AndAlso _
                        String.Equals(partControl.Metadata.ConfigurationId, drilldownConfigurationId) Then

                        targetHost = host
                        targetPanel = panel
                    End If
                Next
            Next

            ' Current panel aus der Liste löschen.
            If targetPanel IsNot Nothing AndAlso targetHost IsNot Nothing Then
                ' This only detaches the panel from the view; the loop below deletes the parts
                ' themselves through RemovePart.
                targetHost.RemovePanelSilent(targetPanel)
            End If
        Next

        For Each child As IPartControl In removeList
            RemovePart(child)
        Next
    End Sub

#Region "Server-Init"

    ''' <summary>
    ''' Asynchroner Aufruf der Methode zum Initialisieren der Serververbindung.
    ''' Beim aufrufenden Thread muss es sich um den UI-Thread handeln.
    ''' </summary>
    <Diagnostics.DebuggerStepThrough()>
    Private Async Sub InitializeServerAsync()
        ' Must run on the UI thread. The start action shows the wait overlay before any work
        ' begins, and progress reports update its message. Because this is an Async Sub, callers
        ' continue at once without waiting for the run.
        Await InitializeServerBackgroundWorkAsync(
                  Sub(userState)
                      InitializeServerProgress(userState)
                  End Sub,
                  Sub()
                      Cockpit.BeginWait(My.Resources.PreloadUiResourcesInfo)
                  End Sub)
    End Sub

    ''' <summary>
    ''' Asynchrones holen  der Serverdaten.
    ''' </summary>
    ''' <param name="progressAction">"Fortschrittslösung" - Alternative Form.</param>
    ''' <param name="startAction">Anfangsaktion.</param>
    ''' <returns></returns>
    <Diagnostics.DebuggerStepThrough()>
    Private Async Function InitializeServerBackgroundWorkAsync(progressAction As Action(Of String),
                                                               startAction As Action
                                                              ) As Task
        ' Wait-Dialog starten.
        Call startAction()

        ' Cancelling the previous source keeps an older run from applying results: when its await
        ' finishes, it sees its own token cancelled and returns. The new source is stored before
        ' any work starts.
        Me._lastCancellationTokenSource?.Cancel(False)
        Dim tokenSource = New CancellationTokenSource()
        Me._lastCancellationTokenSource = tokenSource

        Dim resultMap As Dictionary(Of String, Object)
        Try
            ' The Progress instance is created here on the UI thread, so it posts progressAction
            ' back to that thread. The await also resumes on the UI thread, so the completion step
            ' can touch the views. A cancellation ends the run silently; other exceptions
            ' propagate.
            resultMap = Await InitializeServerBackgroundWorkAsync(tokenSource.Token, New Progress(Of String)(progressAction))
        Catch ex As OperationCanceledException
            Return
        End Try

        ' Auf Abbruch prüfen.
        If tokenSource.IsCancellationRequested Then
            Return
        End If

        ' A Nothing result shows the core-failure error. An empty dictionary, returned when the
        ' server sends no settings, goes to the completion step and loads nothing.
        If resultMap Is Nothing Then
            Cockpit.ShowError(My.Resources.InitializationOfRealTimeCoreFailed)
        Else
            Call InitializeServerCompletion(resultMap, tokenSource.Token)
        End If
    End Function

    ''' <summary>
    ''' Asynchrone Funktion zum Laden der Serverdaten.
    ''' </summary>
    ''' <param name="cancellationToken">Informiert über eine Abbruchanfrage.</param>
    ''' <param name="progress">Informiert über den Fortschritt.</param>
    <Diagnostics.DebuggerStepThrough()>
    Private Function InitializeServerBackgroundWorkAsync(cancellationToken As CancellationToken,
                                                         progress As IProgress(Of String)
                                                        ) As Task(Of Dictionary(Of String, Object))

        ' Task.Run runs the server-init function on a thread-pool thread and unwraps its inner
        ' task. If the token is already cancelled, the returned task is cancelled and the function
        ' never runs.
        Return Task.Run(Function() InitializeServerAsync(progress, cancellationToken),
               cancellationToken)

    End Function

    Private Sub InitializeServerProgress(userState As String)
        ' Empty or Nothing reports leave the current wait message in place.
        If Not String.IsNullOrEmpty(userState) Then
            Cockpit.WaitMessage = userState
        End If
    End Sub

    Private Sub InitializeServerCompletion(resultMap As IReadOnlyDictionary(Of String, Object),
                                           cancellationToken As CancellationToken
                                          )
        If resultMap Is Nothing Then
            Return
        End If

        ' HostSettings are applied before the first cancellation check, so a run cancelled at this
        ' point may still replace HostConfig. Parts and the warning are skipped once cancellation
        ' is seen.
        If resultMap IsNot Nothing AndAlso resultMap.ContainsKey("HostSettings") Then
            HostConfig = DirectCast(resultMap.Item("HostSettings"), HostSettings)
        End If

        ' Auf Abbruch prüfen.
        If cancellationToken.IsCancellationRequested Then
            Return
        End If

        If resultMap IsNot Nothing AndAlso resultMap.ContainsKey("UserPart") Then
            ' The value stored under "UserPart" must be a UserParts. Any other type makes
            ' DirectCast throw here, outside LoadUserParts' error handling.
            Dim userParts = DirectCast(resultMap.Item("UserPart"), UserParts)
            LoadUserParts(userParts)
        End If

        ' Auf Abbruch prüfen.
        If cancellationToken.IsCancellationRequested Then
            Return
        End If

        If Not String.IsNullOrEmpty(_userWarningMessage) Then
            Dim controlCenterGrid As System.Windows.UIElement = Cockpit.GetView.ControlCenterGrid

            If controlCenterGrid IsNot Nothing Then
                ' The message box appears only if the grid exists, but the warning is cleared
                ' either way, so it is shown at most once.
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, _userWarningMessage, MessageType.Warning1Button, "Control-Center", "Ok", "", False, True, False, Nothing)
            End If

            _userWarningMessage = ""
        End If

    End Sub

    Private Sub CheckViewReadiness()
        ' Whichever of the three conditions becomes True last triggers the server run: Initialize,
        ' or either view's ready setter.
        SyncLock _lockObject
            If IsTitleViewReady AndAlso IsContentViewReady AndAlso Me._isInitialized Then
                Call InitializeServerAsync()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Erzeugt die Parts des Benutzers und richtet diese ein.
    ''' </summary>
    Private Sub LoadUserParts(userParts As UserParts)

        Try
            Dim factory As New PartFactory(Me)

            For Each userPart As UserPart In userParts
                Dim c As IPartControl

                ' Parts that carry a metadata instance are built from it, the others from the
                ' user-part record. All are added to the pool before CreatePanels runs, and
                ' SetupParts then prepares and activates them.
                If userPart.Metadata IsNot Nothing AndAlso userPart.Metadata.Instance IsNot Nothing Then
                    ' Erzeugt die Parts
                    c = factory.CreatePartControl(userPart.Metadata.Instance, False)
                Else
                    c = factory.CreatePartControl(userPart)
                End If

                Cockpit.PartsPool.Parts.Add(c)
            Next

            Cockpit.GetView.CreatePanels()

            SetupParts()

            ' Buttons "Hinzufügen" und "Konfiguration" je nach Berechtigung anzeigen
            Me.TitleBar.AddPartCommandVisible = _hasConfigurationPermissions
            Me.TitleBar.ConfigurationCommandVisible = _hasConfigurationPermissions

        Catch ex As ClientException
            ' Client and server errors are shown in the cockpit. Any other error is only logged,
            ' and parts created before it remain in the pool without being set up.
            Cockpit.ShowError(ex)
        Catch ex As ServerException
            Cockpit.ShowError(ex)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize and Prepare run before the part enters the pool. HandleAddPart passes activate
    ''' False; InplaceDrilldown passes True.
    ''' </summary>
    Private Sub SetupPart(partControl As IPartControl, activate As Boolean, page As Integer, _
                           inNewColumn As Boolean, ignoreHighResources As Boolean)

        ' Referenz zur Partinstanz prüfen.
        If partControl Is Nothing Then
            TraceLog.Logger.Error("Es wurde keine Partinstanz uebergeben.")
            Return
        End If

        ' Partinformationen anlegen.
        partControl.Initialize()

        ' Part vorbereiten.
        partControl.Prepare(ignoreHighResources)

        If activate Then
            partControl.Activate()
        End If

        Cockpit.PartsPool.Parts.Add(partControl)

        ' Part in die View einhängen.
        If page = 0 Then
            ' Page 0 means no page was chosen, so the overload without a page is used. Otherwise
            ' the part goes to the given page, in a new column when inNewColumn is True.
            Cockpit.PartsPool.AddPart(partControl, inNewColumn)
        Else
            Cockpit.PartsPool.AddPart(partControl, page, inNewColumn)
        End If
    End Sub

#End Region

    Private Sub Clear(save As Boolean)
        Cockpit.Clear(save)

        ' Only disposal passes True.
        If save Then
            SavePageSettings()
            '' Status speichern.
            SaveExportSettings()
        End If
    End Sub

    Private Sub SetApplicationProperties(mandant As Mandant, settings As ParameterBag, initializeUI As Boolean)
        ' Throws for a missing bag or an empty ApplicationId or ApplicationTitle. A ZoomFactor of
        ' 0 is replaced by 1 in the caller's own bag.
        If settings Is Nothing Then Throw New ArgumentNullException("settings")

        SharedFunctions.ValidateParameterBag(settings, "ApplicationId", "ApplicationTitle", "ZoomFactor", "Zoomed")

        If String.IsNullOrEmpty(settings.StringValues("ApplicationId")) Then Throw New ArgumentNullException("ApplicationId")
        If String.IsNullOrEmpty(settings.StringValues("ApplicationTitle")) Then Throw New ArgumentNullException("ApplicationTitle")
        If settings.DecimalValues("ZoomFactor") = 0 Then settings.DecimalValues("ZoomFactor") = 1

        ' *** Abrufen von Datumstag und Wirtschaftsjahr. ***
        If Not settings.Keys.Contains("ApplicationDate") Then
            ' A missing date or accounting year is fetched from the client application. It is
            ' stored only when the call returns a Date or an Int16 respectively; otherwise the key
            ' stays absent.
            Dim appDate As Object = CallApplicationFunction("gdtAppDate()", Nothing)
            If appDate IsNot Nothing And TypeOf appDate Is Date Then
                settings.StringValues("ApplicationDate") = CStr(appDate)
            End If
        End If
        If Not settings.Keys.Contains("AccountingYear") Then
            Dim accYear As Object = CallApplicationFunction("gnManJahr()", Nothing)
            If accYear IsNot Nothing And TypeOf accYear Is Int16 Then
                settings.ShortValues("AccountingYear") = CShort(accYear)
            End If
        End If

        Dim info As ApplicationContext = SharedFunctions.GetApplicationInfo(mandant, settings)
        info.Token = "ControlCenter"

        If Not _appInfo Is Nothing Then
            _appInfo.Dispose()
            _appInfo = info
        End If

        If initializeUI Then
            ' Resets the cockpit zoom and both font zoom values to 1. A "Zoomed" value of -1 sets
            ' IsMaximized; any other value clears it.
            ZoomFactor = CSng(settings.DecimalValues("ZoomFactor"))
            Cockpit.ZoomFactorReset()

            Renlarex.Shared.Wpf.DragDock.Themes.Zoom.FontZoom = 1
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Zoom.FontZoom = 1

            IsMaximized = settings.ShortValues("Zoomed") = -1
        End If
        ' Berechtigungen für Konfigurationsbutton persönlich überprüfen. 
        Try
            ' A failed check hides both title-bar buttons at once. If the lookup throws, the flag
            ' is set back to True. A passing check leaves the flag unchanged, so a False from an
            ' earlier call remains.
            If Not _mandant.Security.Permissions.Item("ControlCenter_Parts_Konfiguration").Options.Item("Form").ValidateUser(_mandant.Id, UserRights.Configure, mandant.ParentSession.Benutzer.Name) Then
                _hasConfigurationPermissions = False
                Me.TitleBar.AddPartCommandVisible = _hasConfigurationPermissions
                Me.TitleBar.ConfigurationCommandVisible = _hasConfigurationPermissions
            End If
        Catch ex As Exception
            _hasConfigurationPermissions = True
        End Try

    End Sub

    ''' <summary>
    ''' Speichert die Seiten-Struktur (Namen und Breite der Seiten)
    ''' </summary>
    ''' <remarks>Position und Größe der Parts werden momentan noch an anderer Stelle gespeichert.</remarks>
    Private Sub SavePageSettings()
        Try
            Dim core As IRealTimeDataCore = CoreFactory.GetCore

            ' Host settings are sent only with an initialised core. Errors are logged, so a failed
            ' save does not interrupt Save or disposal.
            If core.IsInitialized Then
                ' Zu speichernde Seitendaten übergeben.
                core.SaveHostSettings(AppInfo.ApplicationId, HostConfig, AppInfo)
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Function GetHostedPart(partName As String, callerId As String, drillDownId As String) As IPartControl
        ' InplaceDrilldown always passes an empty drillDownId, so this branch matches on name and
        ' caller only. A non-empty id also requires the configuration id to match. The first match
        ' is returned, or Nothing if none.
        If String.IsNullOrEmpty(drillDownId) Then
            Return (From p In Cockpit.PartsPool.Parts _
               Where p.Metadata IsNot Nothing AndAlso String.Equals(p.Metadata.KeyValue, partName) AndAlso _
                   p.Metadata.Drilldown IsNot Nothing AndAlso p.Metadata.Drilldown.IsInplace AndAlso _
                   String.Equals(p.Metadata.Drilldown.CallerId, callerId)).FirstOrDefault
        Else
            Return (From p In Cockpit.PartsPool.Parts _
               Where p.Metadata IsNot Nothing AndAlso String.Equals(p.Metadata.KeyValue, partName) AndAlso _
                   String.Equals(p.Metadata.ConfigurationId, drillDownId) AndAlso _
                   p.Metadata.Drilldown IsNot Nothing AndAlso p.Metadata.Drilldown.IsInplace AndAlso _
                   String.Equals(p.Metadata.Drilldown.CallerId, callerId)).FirstOrDefault
        End If
    End Function

    Private Sub SaveParts()
        ' Each part writes its own configuration. An exception from one part stops the loop and is
        ' caught by Save.
        For Each part In Cockpit.PartsPool.Parts
            ' Speichert die Part-Konfiguration
            part.SaveConfiguration()
        Next
    End Sub

#Region "Wait Overlay"

    ''' <summary>
    ''' Both wait-overlay hooks have empty bodies, so the base class's calls to them have no effect
    ''' here.
    ''' </summary>
    Protected Overrides Sub ApplyBlockUserInput()
    End Sub

    Protected Overrides Sub RemoveBlockUserInput()
    End Sub

#End Region


#Region "Event Handler"

    ''' <summary>
    ''' Zeigt die Hilfe an oder wechselt mit Strg+1 bis Strg+5 die Bildschirmseite.
    ''' </summary>
    ''' <param name="sender">Aufrufende Instanz.</param>
    ''' <param name="e">Parameterobjekt.</param>
    Private Sub OnKeyDown(sender As Object, e As KeyEventArgs)
        If e.Key = Key.F1 Then
            ' An empty dialog name makes ShowHelp build the id through GetHelpID, which covers all
            ' loaded parts.
            ShowHelp(String.Empty)
        End If

        ' Modifiers must be exactly Control, so Ctrl+Shift does nothing here. The five key values
        ' 35 to 39 map to pages 1 to 5 by subtracting 34: 35 → 1, 39 → 5.
        If Keyboard.Modifiers = ModifierKeys.Control AndAlso (e.Key >= 35 And e.Key <= 39) Then
            ChangePage(e.Key - 34, Me.HostConfig.CurrentPageIndex)
        End If
    End Sub

    Private Sub HandleDialogClosed(sender As Object, e As EventArgs)
        ' The flag must be cleared before Activate runs, because Activate skips ActivateParts
        ' while a lightbox is open.
        Me.TitleBar.IsLightBoxOpened = False

        ' ControlCenter aktivieren.
        Call Me.Activate()
    End Sub

    Private Sub HandleSavePageConfigData(sender As Object, e As EventArgs)
        ' Listeners re-read HostConfig, the same HostSettings instance that was passed to the
        ' configuration dialog.
        Call Me.OnPropertyChanged("HostConfig")
    End Sub

    Private Sub HandleAddPart(sender As Object, e As AddPartEventArgs)

        If e.SelectedPart Is Nothing Then
            TraceLog.Logger.Error("Das übergebene Part ist nicht initialisiert.")
            Return
        End If

        Dim core As IRealTimeDataCore = CoreFactory.GetCore
        If core.IsInitialized Then
            Try
                Dim userPartConfiguration As Part = Nothing

                ' A SelectedPage of 0 stores the current page in the layout sent to the server. A
                ' fresh GUID becomes the configuration id before CreatePart.
                e.SelectedPart.Layout = New PartLayout With {.PageIndex = If(e.SelectedPage = 0, HostConfig.CurrentPageIndex, e.SelectedPage)}

                ' Erzeuge die serverseitige Partinstanz.
                e.SelectedPart.ConfigurationId = Guid.NewGuid.ToString
                userPartConfiguration = core.CreatePart(e.SelectedPart, AppInfo)

                If userPartConfiguration IsNot Nothing Then
                    Dim factory As New PartFactory(Me)
                    ' Metadata are looked up again by the key value and type the server returned.
                    ' If none are found, no control is created and the part is not shown.
                    Dim partMetadata As Part = factory.GetPartMetadata(userPartConfiguration.KeyValue, userPartConfiguration.Type, True)

                    Dim c As IPartControl = If(partMetadata Is Nothing, Nothing, factory.CreatePartControl(partMetadata, False))

                    If c IsNot Nothing Then
                        c.Metadata.Title = e.PartTitle
                        c.Metadata.Layout = userPartConfiguration.Layout
                        c.Metadata.Layout.Height = c.Metadata.Height

                        c.Metadata.ConfigurationId = userPartConfiguration.ConfigurationId

                        ' The part is marked as changed and set up inactive with e.SelectedPage as
                        ' given. A SelectedPage of 0 therefore uses the placement without a page.
                        c.Metadata.HasChanges = True

                        Call SetupPart(c, False, e.SelectedPage, e.IsNewColumn, False)
                    End If
                End If
            Catch ex As ClientException
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As ServerBusyException
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As ServerException
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ShowCustomMessageBox(Cockpit.GetView.ControlCenterGrid, My.Resources.UpdateMethodErrorBase, MessageType.Error, "", "", "", False, True, False, Nothing)
            End Try
        End If
    End Sub

#End Region


#Region "CustomHooks"


    Public Overrides Sub ActivateAllParts()
        Activate()
    End Sub

    Public Overrides Sub ActivateAfterLightBox()
        ' The lightbox flag is cleared first. ActivateParts then runs directly, without the
        ' IsDeactivated check that Activate applies.
        Me.TitleBar.IsLightBoxOpened = False
        ActivateParts()
    End Sub

    Public Overrides Sub DeactivateAllParts()
        Deactivate(True)
    End Sub

    Public Overrides Sub DeactivateBeforeLightBox()
        ' Parts stop without dimming, then the lightbox flag keeps Activate from restarting them
        ' until ActivateAfterLightBox clears it.
        DeactivateParts()
        Me.TitleBar.IsLightBoxOpened = True
    End Sub

    ''' <summary>
    ''' Liefert Wahrheitswert darüber, ob ein Part via Konfigurations-Id geladen wurde oder nicht.
    ''' </summary>
    ''' <param name="partId">Konfigurations-Id des Parts.</param>
    ''' <returns>Wahrheitswert.</returns>
    Public Overrides Function HasPart(partId As String) As Boolean
        Dim result As Boolean = False

        ' Linear search by configuration id. An empty or Nothing id returns False without
        ' searching, and every part must have Metadata, otherwise the comparison throws.
        If Not String.IsNullOrEmpty(partId) Then
            For Each part In Cockpit.PartsPool.Parts
                If String.Equals(part.Metadata.ConfigurationId, partId) Then
                    result = True
                    Exit For
                End If
            Next
        End If

        Return result
    End Function

    Public Overrides Function GetHelpID() As String
        ' Builds one entry per part as Name_PartnerId_PackageId, drops duplicates ignoring case,
        ' and appends each as "#entry.htm". Two parts giving LIST_P_K and list_p_k count once.
        ' With no parts the array is empty and only the base id is returned.
        Dim partsHelp(Cockpit.PartsPool.Parts.Count - 1) As String
        For i As Integer = 0 To Cockpit.PartsPool.Parts.Count - 1
            partsHelp(i) = String.Join("_", Cockpit.PartsPool.Parts(i).Metadata.Name, ( _
                Cockpit.PartsPool.Parts(i).Metadata).PartnerId, _
                ( _
                    Cockpit.PartsPool.Parts(i).Metadata).PackageId)
        Next

        Dim partHelpTextBuilder As New StringBuilder
        For Each selectedPart As String In partsHelp.Distinct(StringComparer.InvariantCultureIgnoreCase)
            partHelpTextBuilder.Append("#")
            partHelpTextBuilder.Append(selectedPart)
            partHelpTextBuilder.Append(".htm")
        Next

        Return "IDH_frmSysControlCenter.htm" & partHelpTextBuilder.ToString
    End Function

    ''' <summary>
    ''' Zeigt die Hilfe zur CC-Masken an.
    ''' </summary>
    ''' <param name="dialogName">Dialogname.</param>
    Public Overrides Sub ShowHelp(dialogName As String)
        ' Formatiert den Namen des Dialogs in einen Windows-Hilfename um.
        Dim formattedName As String = If(String.IsNullOrEmpty(dialogName), GetHelpID(), "IDH_ControlCenter_" & dialogName & ".htm")

        ' Hilfe in der ClientShell aufrufen.
        CallClientMethod("gbAppHelp(" + Renlarex.Core.Tools.StringExtensions.FormatDoubleQuoted(formattedName) + ")")
    End Sub

#End Region

#Region "Eigener Code"

    Protected Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub NotifyPartIsReady(name As String) Implements ITestCompleteControlCenterHost.NotifyPartIsReady
        ' Forwarded unchanged to the cockpit view model.
        Cockpit.NotifyPartIsReady(name)
    End Sub

#End Region


End Class
