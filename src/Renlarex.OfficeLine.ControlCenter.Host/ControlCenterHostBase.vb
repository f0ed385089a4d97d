' Serves as the shared base for control center host presenters. It implements the host contract
' with overridable defaults, sends user-facing actions to a late-bound client as VBA-style command
' strings, and builds the workplace menu tree from the application's USysMenu table. Most outgoing
' actions format a command with double-quoted arguments and pass it through
' CallApplicationFunction to CallClientMethod, so ClientLink must be set first. Menu loading, the
' data helpers, SAIP tracking and the Mandant property all depend on _appInfo holding a
' DataConnection that is a Mandant. Export settings and the menu tree are built on first access
' and then cached on the instance.
Imports Renlarex.Core
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Engine.Mandants
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices.Application
Imports Renlarex.OfficeLine.Security
Imports Renlarex.Settings.OfficeLine
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Interfaces
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Models
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Reflection
Imports System.Text
Imports Renlarex.Licensing.OfficeLine
Imports System.IO
Imports Renlarex.Shared.Presentation.Infrastructure.Interfaces

Public MustInherit Class ControlCenterHostBase
    Implements IHostPresenter

#Region "Fields"
    ''' <summary>
    ''' Relative folder under the shared path where GetImageResourcePath looks for icon files;
    ''' _bitmapExtension is appended to every image name.
    ''' </summary>
    Private Const _bitmapFolder As String = "Bitmaps\UI"
    Private Const _bitmapExtension As String = ".png"
    ''' <summary>
    ''' Name of the menu root node. It is also the Parent value queried for top-level USysMenu rows,
    ''' and it marks the level at which permission names are built.
    ''' </summary>
    Private Const _linkTreeInfoRoot As String = "Root"
    ''' <summary>
    ''' Prefix for the Name of each LinkPartLink created from a menu row, so a row named "Orders"
    ''' yields "lnkUSysMenu_Orders".
    ''' </summary>
    Private Const _uSysMenuLinkPreffix As String = "lnkUSysMenu_"
    ''' <summary>
    ''' Format string handed out by GetInternetCallFormat; the caller fills in {0}.
    ''' </summary>
    Private Const _internetFunctionCall As String = "gbShowWebsite({0})"
    ''' <summary>
    ''' Cached menu tree, built once by GetApplicationMenuTree and reused for the lifetime of this
    ''' instance, so later permission or license changes are not reflected in it.
    ''' </summary>
    Private _menuTree As LinkTreeInfoItem
#End Region

#Region "ICCHost"
    Public Event PropertiesChanged() Implements IHostPresenter.PropertiesChanged
#End Region

#Region "Event"
    ''' <summary>
    ''' Friend, so only code in this assembly can raise the change notification; the window events
    ''' below are raised through public methods of the host contract.
    ''' </summary>
    Friend Sub RaisePropertiesChanged()
        RaiseEvent PropertiesChanged()
    End Sub

    Public Event FormClose() Implements IHostPresenter.FormClose
    ''' <summary>
    ''' Each Raise method only fires its event, letting the hosting form or other callers drive
    ''' close, maximize, minimize and visibility through the presenter.
    ''' </summary>
    Public Sub RaiseFormClose() Implements IHostPresenter.RaiseFormClose
        RaiseEvent FormClose()
    End Sub
    Public Event FormMaximize() Implements IHostPresenter.FormMaximize
    Public Sub RaiseFormMaximize() Implements IHostPresenter.RaiseFormMaximize
        RaiseEvent FormMaximize()
    End Sub
    Public Event FormMinimize() Implements IHostPresenter.FormMinimize
    Public Sub RaiseFormMinimize() Implements IHostPresenter.RaiseFormMinimize
        RaiseEvent FormMinimize()
    End Sub
    Public Event FormVisible(ByVal IsVisible As Boolean) Implements IHostPresenter.FormVisible
    Public Sub RaiseFormVisible(isVisible As Boolean) Implements IHostPresenter.RaiseFormVisible
        RaiseEvent FormVisible(isVisible)
    End Sub
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Beinhaltet die ApplicationInfo des Control Centers.
    ''' </summary>
    Public ReadOnly Property AppInfo As ApplicationContext Implements IHostPresenter.AppInfo
        Get
            Return _appInfo
        End Get
    End Property

    ''' <summary>
    ''' Export-Einstellungen; werden bei Bedarf aus der Datenbank geladen.
    ''' </summary>
    Public ReadOnly Property ExportSettings As PrintAndExportSettings Implements IHostPresenter.ExportSettings
        Get
            ' A failed load or an uninitialized core leaves the field Nothing, so the next read
            ' tries again and the caller may receive Nothing.
            If _exportSettings Is Nothing Then
                LoadExportSettings()
            End If
            Return _exportSettings
        End Get
    End Property

    ''' <summary>
    ''' Aktuelles Fenster-Handle des Control Centers.
    ''' </summary>
    Public Property AccessFormHandle As Integer Implements IHostPresenter.AccessFormHandle
        Get
            ' Passed to PartHelperPublic.OpenMessagebox by the message box methods; stays 0 until
            ' the host sets it.
            Return _accessFormHandle
        End Get
        Set(value As Integer)
            _accessFormHandle = value
        End Set
    End Property

    ''' <summary>
    ''' By default, drilldown inside the current view is allowed; subclasses override this to return
    ''' False.
    ''' </summary>
    Public Overridable ReadOnly Property IsInplaceDrilldownPossible As Boolean Implements IHostPresenter.IsInplaceDrilldownPossible
        Get
            Return True
        End Get
    End Property

    Public Property ZoomFactor As Single
        Get
            Return _zoomFactor
        End Get
        Set(value As Single)
            _zoomFactor = value
        End Set
    End Property
#End Region

#Region "Abstract ICCHost"
    Public MustOverride Sub ShowHelp(dialogName As String) Implements IHostPresenter.ShowHelp
#End Region

#Region "Abstract IPart"
    Public MustOverride Function Initialize(ByVal mandantIn As Mandant, ByVal parameters As ParameterBag, client As Object) As Boolean? Implements IHostPresenter.Initialize
    Public MustOverride Function GetView() As Windows.Controls.UserControl Implements IHostPresenter.GetView
#End Region

#Region "Public Fields"
    ''' <summary>
    ''' Beinhaltet die ApplicationInfo des Control Centers.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _appInfo As ApplicationContext

    Protected _exportSettings As PrintAndExportSettings

    ''' <summary>
    ''' Aktuelles Fenster-Handle des Control Centers.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _accessFormHandle As Integer = 0
    ''' <summary>
    ''' Neutral zoom of 1.0 until ZoomFactor is set.
    ''' </summary>
    Protected _zoomFactor As Single = 1.0F

    ''' <summary>
    ''' The field initializer runs during construction, so CreatedAt reports when this instance was
    ''' created.
    ''' </summary>
    Private _createdAt As DateTime = DateTime.Now
#End Region
#Region "Input Blocking"
    ''' <summary>
    ''' Count monitor wired to the two overridable hooks; BlockUserInput enters it and
    ''' UserInputIsBlocked reads its IsSet flag.
    ''' </summary>
    Private ReadOnly _blockUserInputMonitor As New SimpleLambdaCountMonitor(AddressOf ApplyBlockUserInput, AddressOf RemoveBlockUserInput)

    Public ReadOnly Property UserInputIsBlocked As Boolean _
    Implements IHostPresenter.UserInputIsBlocked
        Get
            Return Me._blockUserInputMonitor.IsSet
        End Get
    End Property


#End Region

#Region "Public Methods"


    ''' <summary>
    ''' Lädt die Export-Einstellungen aus der Datenbank.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub LoadExportSettings()
        Dim coreService = CoreFactory.GetCore()

        ' Settings are only read when the core exists and is initialized; errors are logged and
        ' swallowed, leaving _exportSettings unchanged.
        If coreService IsNot Nothing AndAlso coreService.IsInitialized Then
            Try
                _exportSettings = coreService.LoadExportSettings(_appInfo.ApplicationId, _appInfo)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "LoadExportSettings")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Speichert die Export-Einstellungen in die Datenbank.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub SaveExportSettings()
        ' If the settings were never loaded or assigned, there is nothing to persist and no core
        ' call is made.
        If _exportSettings Is Nothing Then Return

        Dim coreService = CoreFactory.GetCore()

        If coreService IsNot Nothing AndAlso coreService.IsInitialized Then
            Try
                coreService.SaveExportSettings(_appInfo.ApplicationId, _exportSettings, _appInfo)
            Catch ex As Exception
                ' Errors are logged under the method name and not rethrown, so callers cannot tell
                ' whether the save succeeded.
                TraceLog.Logger.LogError(ex, "SaveExportSettings")
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Ruft VBA-Funktion mit Client-Link auf.
    ''' </summary>
    ''' <param name="FunctionCall">Der auszuführende VBA-Befehl.</param>
    ''' <returns>Rückgabewert der Funktion bzw. NULL im Fehlerfall oder es wurde ein Parameter nicht aufgelöst.</returns>
    ''' <remarks></remarks>
    Public Function CallApplicationFunction(ByVal functionCall As String, ByVal source As Object) As Object Implements IHostPresenter.CallApplicationFunction
        ' An empty or Nothing command returns Nothing without contacting the client.
        If String.IsNullOrEmpty(functionCall) Then
            Return Nothing
        End If

        ' "$" marks placeholders such as $[PartGuid] from GetDrilldownCallFormat. One left in the
        ' command means a token was not replaced; this is logged, but the call still goes ahead.
        If functionCall.Contains("$") Then
            TraceLog.Logger.LogWarning("Der Befehl '{0}' wurde nicht vollständig aufgelöst. Er enthält ungültige Zeichen.", functionCall)
        End If

        ' A VBA string literal cannot span lines, so each CrLf becomes a concatenation:
        ' gbX("a<CrLf>b") turns into gbX("a" & Chr(13) & Chr(10) & "b"). This assumes the break
        ' sits inside a quoted argument.
        functionCall = functionCall.Replace(vbCrLf, """ & Chr(13) & Chr(10) & """)

        Return CallClientMethod(functionCall)
    End Function

    ''' <summary>
    ''' Retourniert die aktuelle Mandant-Instanz
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected ReadOnly Property Mandant As Mandant
        Get
            ' Returns Nothing when the connection is not a Mandant, unlike ConvertMandant, which
            ' throws; reading it requires _appInfo to be set.
            Return TryCast(Me._appInfo.DataConnection, Mandant)
        End Get
    End Property


    ''' <summary>
    ''' Loads a library named by func and runs its entry point. FunctionCallParameter1 is the file
    ''' name beside the executing assembly, FunctionCallParameter2 the type name, and
    ''' FunctionCallParameter3 is passed to Entry together with the current Mandant and ClientLink.
    ''' The type needs a parameterless constructor usable by Activator.CreateInstance and must
    ''' implement IAppLibraryExecute.
    ''' </summary>
    Public Function CallApplicationLibrary(func As [Function], ByRef data As DataContainer, customParam As String, ByRef tarnsferContainer As Dictionary(Of String, Object)) As String Implements IHostPresenter.CallApplicationLibrary
        If func Is Nothing Then Throw New ArgumentNullException("func")

        Dim executed As Boolean
        Dim libPath As String
        Dim libAssembly As Assembly

        Dim result As String = Nothing

        ' With FunctionCallParameter1 "Ext.dll", libPath becomes Ext.dll in the directory of the
        ' executing assembly. If that file is missing, LoadFrom throws before the checks below
        ' run.
        libPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        libPath = Path.Combine(libPath, func.FunctionCallParameter1)

        libAssembly = Assembly.LoadFrom(libPath)
        If libAssembly IsNot Nothing Then

            ' The type is looked up case-insensitively and without throwing, so an unknown name
            ' yields Nothing.
            Dim libType As Type = libAssembly.GetType(func.FunctionCallParameter2, False, True)
            If libType IsNot Nothing Then

                Dim executor As IAppLibraryExecute = TryCast(Activator.CreateInstance(libType), IAppLibraryExecute)
                If executor IsNot Nothing Then
                    result = executor.Entry(Mandant, func.FunctionCallParameter3, ClientLink, data, customParam, tarnsferContainer)
                    executed = True
                End If
            End If
        End If
        ' Reached when the type is not found or does not implement IAppLibraryExecute; the message
        ' names both the path and the type.
        If Not executed Then Throw New Exception(String.Format("Assembly oder Klasse nicht gefunden: '{0}' - '{1}'", libPath, func.FunctionCallParameter2))

        Return result
    End Function


    ''' <summary>
    ''' Convenience overload. The transfer dictionary is created here and dropped after the call, so
    ''' anything Entry puts into it is not visible to the caller.
    ''' </summary>
    Public Function CallApplicationLibrary(func As [Function], ByRef data As DataContainer, customParam As String) As String Implements IHostPresenter.CallApplicationLibrary
        Dim transferContainer As New Dictionary(Of String, Object)
        Return CallApplicationLibrary(func, data, customParam, transferContainer)
    End Function

    ''' <summary>
    ''' Setzt alle Teilberichte aktiv, wird in der BHW vom Vorderen Code aufgerufen, Rückruf-Lösung für VB6 
    ''' </summary>
    Public Overridable Sub ActivateAllParts() Implements IHostPresenter.ActivateAllParts
        ' The callbacks only forward to Activate or Deactivate, so subclasses change behaviour by
        ' overriding those two.
        Activate()
    End Sub

    ''' <summary>
    ''' Aktivieren/Zurücksetzen der Zugriffe am Ende der Lightbox
    ''' Rückruf-Lösung
    ''' </summary>
    Public Overridable Sub ActivateAfterLightBox() Implements IHostPresenter.ActivateAfterLightBox
        Activate()
    End Sub

    ''' <summary>
    ''' Deaktivieren der Zugriffe bei Öffnen der Lightbox. 
    ''' Rückruf-Lösung
    ''' </summary>
    Public Overridable Sub DeactivateAllParts() Implements IHostPresenter.DeactivateAllParts
        Deactivate()
    End Sub

    Public Overridable Sub DeactivateBeforeLightBox() Implements IHostPresenter.DeactivateBeforeLightBox
        Deactivate()
    End Sub

    ''' <summary>
    '''	Aktualisiert den Drilldown-Titel eines angegebenen Teilberichts innerhalb des Drilldown-Tooltips.
    ''' </summary>
    ''' <param name="partName">Die ID des Teilberichts.</param>
    ''' <param name="callerId">Die ID des Aufrufer-Teilberichts.</param>
    ''' <param name="title">Der Titel, welcher im Tooltip angezeigt werden soll.</param>
    ''' <remarks></remarks>
    Public Sub UpdateDrilldownTitle(ByVal partName As String, ByVal callerId As String, ByVal title As String) Implements IHostPresenter.UpdateDrilldownTitle
        ' Each argument is wrapped by FormatDoubleQuoted so the client receives string literals.
        Dim command As String = String.Format("gbControlCenterUpdateDrilldownTitle({0}, {1}, {2})", partName.FormatDoubleQuoted(), callerId.FormatDoubleQuoted(), title.FormatDoubleQuoted())
        CallApplicationFunction(command, Nothing)
    End Sub

    ''' <summary>
    ''' Erzeugt eine Druckvorschau auf der Formularebene.
    ''' </summary>
    ''' <param name="mode"></param>
    ''' <param name="partName"></param>
    ''' <param name="partId"></param>
    ''' <param name="partTitle"></param>
    ''' <param name="PartType"></param>
    ''' <param name="imagePath"></param>
    ''' <remarks></remarks>
    Public Sub CreatePrintPreview(ByVal mode As Short, ByVal partName As String, ByVal partId As String,
    ByVal partTitle As String, ByVal partType As Short, ByVal imagePath As String, ByVal partServiceId As String) Implements IHostPresenter.CreatePrintPreview
        ' mode and partType go in as plain numbers and the strings are quoted; AppInfo.Token is
        ' inserted as the seventh argument, before partServiceId.
        Dim command As String = String.Format("gbOpenControlCenterPrintPreview({0}, {1}, {2}, {3}, {4}, {5}, {6} , {7})",
        mode, partName.FormatDoubleQuoted, partId.FormatDoubleQuoted, partTitle.FormatDoubleQuoted,
        partType, imagePath.FormatDoubleQuoted, AppInfo.Token.FormatDoubleQuoted, partServiceId.FormatDoubleQuoted)
        CallApplicationFunction(command, Nothing)
    End Sub

    ''' <summary>
    ''' Aktivieren/Einblenden der Druckvorschau
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowPrintPreview() Implements IHostPresenter.ShowPrintPreview
        CallApplicationFunction("gbOpenControlCenterPrintPreviewShow()", Nothing)
    End Sub

    ''' <summary>
    ''' Schließt die Druckvorschau im Control Center
    ''' </summary>
    ''' <remarks>Falls ein Druckvorschaufenster noch offen ist, zumindest als Client ausblenden</remarks>
    Public Sub ClosePrintPreview() Implements IHostPresenter.ClosePrintPreview
        CallApplicationFunction("gbCloseControlCenterPrintPreview()", Nothing)
    End Sub

    ''' <summary>
    ''' Initierung des Control Center PDF-Druckers
    ''' </summary>
    ''' <param name="path">Pfad zur PDF-File</param>
    ''' <param name="description">Beschreibung bzw. Bezeichnung für die PDF in Kurzform, ohne Datumstext</param>
    ''' <returns>Druckername (falls installiert) bei Erfolg</returns>
    ''' <remarks></remarks>
    Public Function InitializePdfPrinter(ByRef path As String, ByVal description As String, ByVal autoOpen As Boolean) As String Implements IHostPresenter.InitializePdfPrinter
        Dim printerName As String = String.Empty
        ' First asks the client for a PDF printer. An empty name means none is available; then no
        ' options are set and path stays unchanged.
        printerName = CStr(CallApplicationFunction("gsInitPDFPrinter()", Nothing))
        If Not String.IsNullOrEmpty(printerName) Then
            ' autoOpen becomes -1 or 0, the VBA values for True and False.
            Dim command As String = String.Format("gsSetPDFOptions({0}, {1}, {2})", path.FormatDoubleQuoted, description.FormatDoubleQuoted, If(autoOpen, -1, 0))
            Dim pdfPath As String = CStr(CallApplicationFunction(command, Nothing))
            ' The client may return a different path; the ByRef path is only overwritten when a
            ' non-empty one comes back.
            If Not String.IsNullOrEmpty(pdfPath) Then
                path = pdfPath
            End If
        End If
        Return printerName
    End Function

    Public Sub SendPdfToMail(pdfFile As String) Implements IHostPresenter.SendPdfToMail
        Dim command As String = String.Format("gbControlCenterSendPDF2Mail({0})", pdfFile.FormatDoubleQuoted)
        CallApplicationFunction(command, Nothing)
    End Sub


    Public Overridable Function HasPart(partId As String) As Boolean Implements IHostPresenter.HasPart
        ' The base host holds no parts; subclasses that host parts override this.
        Return False
    End Function

    Public Function ShowCustomMessageBox(parent As Windows.UIElement, messageFooter As String,
    messageType As MessageType, Optional title As String = "", Optional button1Text As String = "",
    Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional withDarkening As Boolean = True,
    Optional showInNewDesign As Boolean = False, Optional warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel Implements IHostPresenter.ShowCustomMessageBox

        ' The default title depends on the design: the resource note title for the new design, the
        ' application title otherwise. A non-empty title argument overrides both.
        Dim defaultTitle = If(showInNewDesign, My.Resources.NoteTitle, AppInfo.ApplicationTitle)
        Dim messageBoxInfo As New CustomMessageBoxViewModel(showInNewDesign)

        messageBoxInfo.MessageFooter = messageFooter
        messageBoxInfo.Title = If(String.IsNullOrEmpty(title), defaultTitle, title)
        messageBoxInfo.Type = messageType
        ' Two-button confirmations always get a cancel button, whatever cancelButton says.
        messageBoxInfo.HasCancelButton = If(messageType = MessageType.Confirmation2Buttons, True, cancelButton)
        ' Empty button texts keep the defaults the view model set in its constructor.
        messageBoxInfo.ButtonText1 = If(String.IsNullOrEmpty(button1Text), messageBoxInfo.ButtonText1, button1Text)
        messageBoxInfo.ButtonText2 = If(String.IsNullOrEmpty(button2Text), messageBoxInfo.ButtonText2, button2Text)
        messageBoxInfo.WithDarkening = withDarkening
        messageBoxInfo.Warnings = warnings

        ' Only the old design opens the box here. In the new design the returned view model must
        ' be opened by the caller, as ShowModalMessageBox does.
        If Not showInNewDesign Then
            PartHelperPublic.OpenMessagebox(AppInfo, parent, False, messageBoxInfo, AccessFormHandle, Nothing)
        End If

        Return messageBoxInfo
    End Function

    ''' <summary>
    ''' Same as the overload above but also fills MessageHeader. showInNewDesign is always False
    ''' where OpenMessagebox is reached, so the flag passed equals the literal False used above.
    ''' </summary>
    Public Function ShowCustomMessageBox(parent As Windows.UIElement, messageHeader As String, messageFooter As String, messageType As MessageType, Optional title As String = "", Optional button1Text As String = "",
                                         Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional withDarkening As Boolean = True,
                                         Optional showInNewDesign As Boolean = False, Optional warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel Implements IHostPresenter.ShowCustomMessageBox

        Dim defaultTitle = If(showInNewDesign, My.Resources.NoteTitle, AppInfo.ApplicationTitle)
        Dim messageBoxInfo As New CustomMessageBoxViewModel(showInNewDesign)

        messageBoxInfo.MessageHeader = messageHeader
        messageBoxInfo.MessageFooter = messageFooter
        messageBoxInfo.Title = If(String.IsNullOrEmpty(title), defaultTitle, title)
        messageBoxInfo.Type = messageType
        messageBoxInfo.HasCancelButton = If(messageType = MessageType.Confirmation2Buttons, True, cancelButton)
        messageBoxInfo.ButtonText1 = If(String.IsNullOrEmpty(button1Text), messageBoxInfo.ButtonText1, button1Text)
        messageBoxInfo.ButtonText2 = If(String.IsNullOrEmpty(button2Text), messageBoxInfo.ButtonText2, button2Text)
        messageBoxInfo.WithDarkening = withDarkening
        messageBoxInfo.Warnings = warnings

        If Not showInNewDesign Then
            PartHelperPublic.OpenMessagebox(AppInfo, parent, showInNewDesign, messageBoxInfo, AccessFormHandle, Nothing)
        End If

        Return messageBoxInfo
    End Function

    ''' <summary>
    ''' Result of the box currently shown by ShowModalMessageBox; None means it is still open.
    ''' MessageBoxOnClose sets it.
    ''' </summary>
    Private _messageBoxState As StateChangedEventArgs.CustomMessageBoxState

    Public Function ShowModalMessageBox(parent As Windows.UIElement, message As String,
    messageType As MessageType, Optional title As String = "", Optional button1Text As String = "",
    Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional showInNewDesign As Boolean = False, Optional defaultButton As Integer? = Nothing) As StateChangedEventArgs.CustomMessageBoxState Implements IHostPresenter.ShowModalMessageBox
        ' Reset first so that a value left by an earlier box cannot end the wait at once.
        _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.None
        ' The positional arguments select the overload without a header, so message becomes the
        ' footer and darkening is always on.
        Dim info As CustomMessageBoxViewModel = ShowCustomMessageBox(parent, message, messageType, title, button1Text, button2Text, cancelButton, True, showInNewDesign, Nothing)

        ' Only 1 and 2 are recognized; any other value leaves both default-button flags unchanged.
        If defaultButton.HasValue Then
            Select Case defaultButton.Value
                Case 1
                    info.IsDefaultButton1 = True
                Case 2
                    info.IsDefaultButton2 = True
            End Select
        End If

        AddHandler info.StateChanged, AddressOf MessageBoxOnClose

        If Not showInNewDesign Then
            ' In the old design, this loop pumps the dispatcher at idle priority and sleeps 5 ms
            ' per turn until MessageBoxOnClose stores a state other than None. The UI stays
            ' responsive while the call blocks.
            While _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.None
                UIHelper.DoEvents(Windows.Threading.DispatcherPriority.ApplicationIdle)
                Threading.Thread.Sleep(5)
            End While
        Else
            ' In the new design the box is opened here. The state read below is whatever the
            ' handler set by the time OpenMessagebox returns, or None if it has not fired.
            PartHelperPublic.OpenMessagebox(AppInfo, parent, True, info, AccessFormHandle, Nothing)
        End If

        Dim result = Me._messageBoxState
        ' Cleared again so the next call starts from None.
        _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.None

        Return result
    End Function

    ''' <summary>
    ''' Removes itself first, so it runs at most once per box. It closes the box only for Ok and
    ''' Cancel but stores every state, and any stored state ends the wait loop in
    ''' ShowModalMessageBox.
    ''' </summary>
    Private Sub MessageBoxOnClose(sender As Object, args As StateChangedEventArgs)
        Dim info As CustomMessageBoxViewModel = TryCast(sender, CustomMessageBoxViewModel)
        RemoveHandler info.StateChanged, AddressOf MessageBoxOnClose

        Select Case args.State
            Case StateChangedEventArgs.CustomMessageBoxState.ButtonOk,
            StateChangedEventArgs.CustomMessageBoxState.ButtonCancel
                info.Close()
        End Select

        _messageBoxState = args.State
    End Sub


    Public Function ShowSaveFileDialog(dialogTitle As String, defaultExtension As String, filter As String, fileName As String) As String Implements IHostPresenter.ShowSaveFileDialog
        Dim result As String
        Dim fullName As String = String.Empty
        ' The first argument is fixed at 0 and the four strings are quoted; the client's answer is
        ' returned as text.
        Dim command As String = "gsControlCenterFileSaveDialog(0, {0}, {1}, {2}, {3})"
        command = String.Format(command, dialogTitle.FormatDoubleQuoted, defaultExtension.FormatDoubleQuoted, filter.FormatDoubleQuoted, fileName.FormatDoubleQuoted)
        fullName = CStr(CallApplicationFunction(command, Nothing))
        result = fullName
        Return result
    End Function

    Protected _clientLink As Object

    ''' <summary>
    ''' Late-bound client object that receives every command through CallClientMethod and is passed
    ''' to library entry points; it must be set before any client call.
    ''' </summary>
    Public Property ClientLink As Object
        Get
            Return _clientLink
        End Get
        Set(value As Object)
            _clientLink = value
        End Set
    End Property

    Public ReadOnly Property CreatedAt As DateTime Implements IHostPresenter.CreatedAt
        Get
            Return _createdAt
        End Get
    End Property

    Public Overridable Function GetTitleView() As Windows.Controls.UserControl Implements IHostPresenter.GetTitleView
        Return Nothing
    End Function


#End Region

    ''' <summary>
    ''' Aktiviert das Control Center.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Activate() Implements IHostPresenter.Activate
    End Sub
    ''' <summary>
    ''' Deaktiviert das Control Center.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Deactivate() Implements IHostPresenter.Deactivate
    End Sub

    ''' <summary>
    ''' Initialisiert das Control Center.
    ''' </summary>
    ''' <param name="mandantIn">Mandant-Instanz.</param>
    ''' <param name="parameters">Beinhaltet Zusatzparameter.</param>
    ''' <remarks></remarks>
    Public Async Sub Update(ByVal mandantIn As Mandant, parameters As ParameterBag) Implements IHostPresenter.Update
        ' Because this is an Async Sub, the caller cannot await completion or catch exceptions
        ' from it. Nothing passes the default CancellationToken, so this update cannot be
        ' cancelled; use UpdateAsync when completion matters.
        Await UpdateAsync(mandantIn, parameters, Nothing)
    End Sub

    Public Overridable Function UpdateAsync(mandantIn As Engine.Mandant, parameterBag As ParameterBag, cancellationToken As Threading.CancellationToken) As Threading.Tasks.Task Implements IHostPresenter.UpdateAsync
        ' The base does nothing and returns a completed task.
        Return TaskUtils.Empty()
    End Function

    Public Overridable Sub Notify(token As String) Implements IHostPresenter.Notify
    End Sub

    Public Overridable Function GetCaption() As String Implements IHostPresenter.GetCaption
        Return String.Empty
    End Function

    Public Overridable Function GetPartHeight() As Integer Implements IHostPresenter.GetPartHeight
        ' Default part size is 400 high by 650 wide unless a subclass overrides it.
        Return 400
    End Function

    Public Overridable Function GetPartWidth() As Integer Implements IHostPresenter.GetPartWidth
        Return 650
    End Function

    Public Overridable Function GetHelpID() As String Implements IHostPresenter.GetHelpID
        Return String.Empty
    End Function

    ''' <summary>
    ''' Aktualisiert das Control Center.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub UpdateView(ByVal message As String) Implements IHostPresenter.UpdateView
    End Sub


    ''' <summary>
    ''' Wird aufgerufen wenn ein Benutzer das Formular schließen will.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function CanUserCloseForm() As Boolean Implements IHostPresenter.CanUserCloseForm
        ' By default the user may always close the form.
        Return True
    End Function

    Public Overridable Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter) Implements IHostPresenter.InplaceDrilldown
    End Sub

    Public Overridable Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter, newDrillDownId As String) Implements IHostPresenter.InplaceDrilldown
    End Sub

    Public Overridable Sub Release() Implements IHostPresenter.Release
    End Sub


    Public Overridable Sub Save() Implements IHostPresenter.Save
    End Sub

    Public Function GetImageResourcePath(imageName As String) As String Implements IHostPresenter.GetImageResourcePath
        ' Example: " form_16 " under shared path P gives P\Bitmaps\UI\form_16.png, because the
        ' name is trimmed and .png is appended. Empty or Nothing returns an empty string, which is
        ' how category 1 menu items end up without an icon.
        If String.IsNullOrEmpty(imageName) Then Return String.Empty

        Dim result As String

        result = Path.Combine(ConfigurationService.CommonSettings.PathShared, _bitmapFolder)
        result = Path.Combine(result, imageName.Trim() + _bitmapExtension)
        Return result
    End Function

    Protected Sub InitAppInfo()
        ' Creates an empty context only if none exists; an existing one is kept.
        If _appInfo Is Nothing Then _appInfo = New ApplicationContext
    End Sub

    Protected Function CallClientMethod(ByVal [method] As String) As Object
        ' Every client command ends here; LateBindingMethods performs the late-bound call on
        ' ClientLink.
        Return LateBindingMethods.CallClientMethod(ClientLink, [method])
    End Function


    Public Function GetApplicationMenuTree() As LinkTreeInfoItem Implements IHostPresenter.GetApplicationMenuTree
        ' Built on first call only. The root has no icon and the Workplace resource text, and the
        ' fill reads its children by the root's Name.
        If _menuTree Is Nothing Then
            _menuTree = New LinkTreeInfoItem()
            _menuTree.Name = _linkTreeInfoRoot
            _menuTree.Icon = String.Empty
            _menuTree.Text = My.Resources.Workplace
            FillSysMenuLinkTreeInfoItem(_menuTree, String.Empty)
        End If

        Return _menuTree
    End Function

    Private Function ConvertMandant(instance As Object) As Mandant
        ' Strict form of the Mandant property: the menu helpers need a real Mandant, so a failed
        ' cast throws OfficeLineException instead of returning Nothing.
        Dim currentMandant As Mandant = TryCast(instance, Mandant)
        If currentMandant Is Nothing Then
            Throw New OfficeLineException("Die Konvertierung des Mandant-Objektes ist fehlgeschlagen.")
        End If
        Return currentMandant
    End Function

    ''' <summary>
    ''' Öffnet den DataReader für eine Abfrage
    ''' </summary>
    ''' <param name="query"></param>
    ''' <param name="connection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OpenReader(ByVal query As String, connection As IGenericConnection) As IGenericReader
        ' Both arguments are required. Any error from ExecuteReader is rethrown as
        ' OfficeLineException with the same message and the original exception as the inner one.
        If connection Is Nothing Then Throw New ArgumentNullException("connection")

        If String.IsNullOrEmpty(query) Then Throw New ArgumentNullException("query")

        Try
            Return connection.ExecuteReader(query)
        Catch ex As Exception
            Throw New OfficeLineException(ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Öffnet den Reader für eine Abfrage auf das Anwendungsdevice
    ''' </summary>
    ''' <param name="query"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OpenApplicationDeviceReader(ByVal query As String) As IGenericReader
        Dim currentMandant As Mandant = ConvertMandant(AppInfo.DataConnection)

        ' Queries run against the Mandant's application device; without one, an
        ' OfficeLineException is thrown.
        Dim device As IGenericDevice = currentMandant.ApplicationDevice
        If device Is Nothing Then Throw New OfficeLineException("Es steht kein ApplicationDevice zur Verfügung!")

        Return OpenReader(query, device.GenericConnection)
    End Function

    ''' <summary>
    ''' Prüft einen aktuellen Datensatz auf allgemein gültige Kriterien, die von der Anwendung nicht weiter zu bewerten sind
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateRecord(reader As IGenericReader) As Boolean
        ' Each check runs only when the reader has that column, so a table without Country, Option
        ' or OptionEx skips those checks; the first failed check rejects the record.
        Dim currentMandant As Mandant = ConvertMandant(AppInfo.DataConnection)

        'Länderkontrolle
        If reader.Contains("Country") Then
            ' The record's Country value and the Mandant's CountryId are tested with
            ' BitOperations.IsTrue.
            If Not BitOperations.IsTrue(reader.GetInt16("Country"), currentMandant.CountryId) Then Return False
        End If

        'Optionskontrolle
        Dim optionEx As String
        Dim option_ As Integer
        If reader.Contains("Option") Then
            option_ = reader.GetInt32("Option")
            ' A negative option value sets the third argument of License.Validate to True.
            If Not currentMandant.License.Validate(option_, currentMandant.CountryId, option_ < 0, False) Then Return False
        End If

        'Erweiterte Optionskontrolle
        Dim applicationName As String
        If reader.Contains("OptionEx") Then
            optionEx = reader.GetString("OptionEx")
            If Not String.IsNullOrEmpty(optionEx) Then
                ' OptionEx holds "option:applicationName". For "12:App" this gives option 12 and
                ' application name "App", which are validated through LicenseService.LicenseInfo.
                ' A non-numeric first part makes CInt throw.
                option_ = CInt(Expression.Parse(optionEx, 1, ":").Trim())
                applicationName = Expression.Parse(optionEx, 2, ":").Trim()

                If Not LicenseService.LicenseInfo.Validate(ApplicationToken.FromName(applicationName), option_, currentMandant.CountryId, option_ < 0, False) Then Return False
            End If
        End If
        'Mandantspezifische Anwendungenn
        If Not Mandant.CheckSignatureReader(reader) Then
            ' The record is rejected when the Mandant's signature check fails for it.
            Return False
        End If

        Return True
    End Function

    Private Function ValidateReadPermission(permissionName As String, optionName As String) As Boolean
        Dim currentMandant As Mandant = ConvertMandant(AppInfo.DataConnection)

        ' Checks the current user's read privilege for the given permission and option name in the
        ' current Mandant.
        Return currentMandant.Security.ValidateUserPrivilegeRead(permissionName, optionName, currentMandant.Benutzer.Name, currentMandant.Id)
    End Function

    Private Function GetSysMenuImagename(imageNumber As Integer) As String
        ' Maps the Image number to an icon file name. 1 gives an empty name and therefore no icon,
        ' 5 and 6 share calc_16, and unlisted numbers such as 2 fall back to "empty".
        Select Case imageNumber
            Case 1 'Seite
                Return String.Empty

            Case 3 'Formular
                Return "form_16"

            Case 4 'Bericht
                Return "report_16"

            Case 5 'Auswertung
                Return "calc_16"

            Case 6 'Auswertungsliste
                Return "calc_16"

            Case Else
                Return "empty"
        End Select
    End Function

    ''' <summary>
    ''' Füllt die Anwendungsmenüstruktur, die als sichbare Strukturelemente in das Control Center übernommen werden
    ''' </summary>
    ''' <param name="parent">Vaterelement</param>
    ''' <returns>Anzahl der Elemente, die als Kind-Element hinzugefügt wurden. Null bedeutet kein (sichbares) Element hinzugefügt.</returns>
    Private Function FillSysMenuLinkTreeInfoItem(parent As LinkTreeInfoItem, parentPermissionName As String) As Integer
        ' Recursive. Each call reads the rows whose Parent is parent.Name, ordered by Index, and
        ' returns how many children it added. Rows with a Form are leaf links; rows without one
        ' are folders, filled by a nested call and added only if they gained at least one child.
        ' Empty or fully forbidden folders therefore disappear.
        Try
            If parent Is Nothing Then Throw New ArgumentNullException("parent")

            Dim result As Integer
            Dim isMenuItem As Boolean
            Dim child As LinkTreeInfoItem
            Dim link As LinkPartLink

            'Verarbeitet wird jeweils eine Liste unter dem Vater-Begriff
            'die Sichbarkeit bestimmt das Anzeigeelement, nicht die Zugriffsberechtigung
            Dim stmt As String = "SELECT * FROM USysMenu WHERE Parent=" & SqlStrings.ToSqlString(parent.Name) & " ORDER BY [Index]"

            ' The parent's name goes through SqlStrings.ToSqlString before it is put into the
            ' statement.
            Using reader As IGenericReader = OpenApplicationDeviceReader(stmt)
                If reader.HasRows Then
                    Dim name As String
                    Dim permissionName As String
                    'Loop durch die Datensätze
                    While reader.Read()

                        ' A record that fails the country, license or signature checks is skipped
                        ' together with its whole subtree.
                        If Not ValidateRecord(reader) Then
                            Continue While
                        End If

                        name = reader.GetString("Name")
                        ' A non-null Form column marks a clickable entry; otherwise the row is a
                        ' folder.
                        isMenuItem = Not reader.IsDBNull("Form")

                        'AddIn checken
                        If Not reader.IsDBNull("AddIn") Then
                            ' A row bound to an add-in is skipped when the machine configuration
                            ' key, built from the application id, "Add-Ins", the add-in name and a
                            ' fixed suffix, has an empty Library value.
                            If CStr(ConfigurationService.ConfigurationAccess.LocalMachineConfig.QueryValue(Me.AppInfo.ApplicationId & "\Add-Ins\" & reader.GetString("AddIn") & "80", "Library", String.Empty)) = String.Empty Then Continue While
                        End If

                        ' Permission names are fixed at the top level only. A top item "Sales" in
                        ' application "X" checks "X_frmSysMenuWorkplace_Sales", and every entry
                        ' below it reuses that name with its own Name as the option.
                        If parent.Name = _linkTreeInfoRoot Then
                            permissionName = AppInfo.ApplicationId & "_frmSysMenuWorkplace_" & name
                        Else
                            permissionName = parentPermissionName
                        End If

                        child = New LinkTreeInfoItem()
                        child.Name = name
                        child.Text = reader.GetString("Caption")
                        ' The Image byte doubles as the category and selects the icon through
                        ' GetSysMenuImagename.
                        child.Category = CType(reader.GetByte("Image"), MenutreeItemCategory)
                        child.Icon = GetImageResourcePath(GetSysMenuImagename(child.Category))

                        If isMenuItem Then
                            'Eigentliches Strukturelement, welches im Control Center anzuzeigen ist
                            '--> Verbindung zu Funktionsaufruf
                            Dim mode As Integer = reader.GetInt16("Mode")
                            Dim formName As String = reader.GetString("Form")
                            ' Example: form "frmA", mode 0, attrib 1, image 3, option 0 and an
                            ' empty OptionEx give "Form:=frmA; Mode:=0; Attrib:=1; Image:=3;
                            ' Option:=0; OptionEx:=". This string becomes the quoted argument of
                            ' gbAppOpen for modes not listed below.
                            Dim fct As New StringBuilder(128)
                            fct.Append("Form:=")
                            fct.Append(formName)
                            fct.Append("; Mode:=")
                            fct.Append(CStr(mode))
                            fct.Append("; Attrib:=")
                            fct.Append(CStr(reader.GetInt16("Attrib")))
                            fct.Append("; Image:=")
                            fct.Append(CStr(reader.GetByte("Image")))
                            fct.Append("; Option:=")
                            fct.Append(CStr(reader.GetInt32("Option")))
                            fct.Append("; OptionEx:=")
                            fct.Append(reader.GetString("OptionEx"))

                            link = New LinkPartLink()
                            link.Name = _uSysMenuLinkPreffix & name
                            link.Title = child.Text
                            link.TitleButton = child.Text
                            link.TitleLink = child.Text
                            link.TitleSymbol = child.Text
                            link.Description = child.Text

                            'Link-Typ entsprechend Bilderkennung festlegen
                            Select Case CType(reader.GetByte("Image"), MenutreeItemCategory)
                                Case MenutreeItemCategory.Edit, MenutreeItemCategory.Folder
                                    link.Usage = LinkPartLinkUsageType.Edit

                                Case MenutreeItemCategory.Report
                                    link.Usage = LinkPartLinkUsageType.Report
                                Case MenutreeItemCategory.Works, MenutreeItemCategory.Work
                                    link.Usage = LinkPartLinkUsageType.Processing
                            End Select

                            link.Refresh = -1

                            link.FunctionCall = New FunctionCall()
                            link.FunctionCall.Type = FunctionCallType.Vba

                            ' Mode selects how the entry is opened. -10002 takes Form as a
                            ' complete VBA call, the labelled modes call fixed VBA functions with
                            ' the quoted form name, and every other mode calls gbAppOpen with the
                            ' descriptor string.
                            Select Case mode
                                Case -10002

                                    ParseVbaFunctionCall(link, formName)

                                Case -10003 'Web

                                    link.FunctionCall.VbaCall = "gbOpenAuskunft"
                                    link.FunctionCallParameter1 = formName.FormatDoubleQuoted()

                                Case -10004 'AddIn
                                    link.FunctionCall.VbaCall = "gbRptOpenNewAddIn"
                                    link.FunctionCallParameter1 = formName.FormatDoubleQuoted()
                                    link.FunctionCallParameter2 = "-1"
                                    link.FunctionCallParameter3 = "false"
                                    link.FunctionCallParameter4 = "false"

                                Case -10005 'Pivot
                                    link.FunctionCall.VbaCall = "gbOpenUserPivot"
                                    link.FunctionCallParameter1 = formName.FormatDoubleQuoted()
                                    link.FunctionCallParameter2 = "1"

                                Case Else
                                    link.FunctionCall.VbaCall = "gbAppOpen"
                                    link.FunctionCallParameter1 = fct.ToString().FormatDoubleQuoted()
                            End Select

                            link.IsTitleEditable = True
                            ' Leaf links get a read-permission check; only permitted links are
                            ' added and counted.
                            link.HasPermission = ValidateReadPermission(permissionName, name)
                            link.IsTreeInfoItem = True

                            child.Link = link

                            If link.HasPermission Then
                                parent.AddChild(child)
                                result += 1
                            End If

                        Else
                            'Innere Stufe -> rekursiv die gesamte Struktur durchlaufen
                            ' hier nur die erlaubten strukturellen Elemente aufnehmen
                            If FillSysMenuLinkTreeInfoItem(child, permissionName) > 0 Then
                                parent.AddChild(child)
                                result += 1
                            End If
                        End If
                    End While
                End If
            End Using
            ' Zero when no row produced a visible child, which makes the caller drop this folder.
            Return result
        Catch ex As Exception
            ' Any failure, including one from a nested call, is rethrown as OfficeLineException
            ' with this method name, so a deep failure arrives wrapped once per level.
            Throw New OfficeLineException("FillSysMenuLinkTreeInfoItem", ex)
        End Try
    End Function

    ''' <summary>
    ''' Splits "name(a, b)" into VbaCall and up to six parameters. For example, "gbOpen(1, 2)" gives
    ''' VbaCall "gbOpen", parameter 1 "1" and parameter 2 "2". Text without "(" is taken whole as
    ''' VbaCall, and parameters beyond the sixth are ignored.
    ''' </summary>
    Private Sub ParseVbaFunctionCall(link As LinkPartLink, functionString As String)
        If String.IsNullOrEmpty(functionString) Then Return

        'VBA-Code zerlegen
        Dim openParenthesisIndex = functionString.IndexOf("("c)

        If openParenthesisIndex < 0 Then 'Wenn kein Klammer-Auf -> sehr alte Form
            link.FunctionCall.VbaCall = functionString
            Return
        End If

        link.FunctionCall.VbaCall = functionString.Left(openParenthesisIndex)

        'Parameter auflisten
        Dim parameters As String = functionString.Substring(openParenthesisIndex + 1).TrimEnd(")"c)
        ' All trailing ")" characters are removed; "name()" leaves no parameters set.
        If String.IsNullOrWhiteSpace(parameters) Then Return

        Dim parms As String() = parameters.Split(","c)

        For index = 0 To parms.Length - 1
            Select Case index
                Case 0
                    link.FunctionCallParameter1 = parms(0).Trim
                Case 1
                    link.FunctionCallParameter2 = parms(1).Trim
                Case 2
                    link.FunctionCallParameter3 = parms(2).Trim
                Case 3
                    link.FunctionCallParameter4 = parms(3).Trim
                Case 4
                    link.FunctionCallParameter5 = parms(4).Trim
                Case 5
                    link.FunctionCallParameter6 = parms(5).Trim
            End Select
        Next
    End Sub

    Public Function GetInternetCallFormat() As String Implements IHostPresenter.GetInternetCallFormat
        Return _internetFunctionCall
    End Function

    Public Function GetDrilldownCallFormat() As String Implements IHostPresenter.GetDrilldownCallFormat
        ' Result: "gbControlCenterDrilldown({0}, $[PartGuid], 0, $[KeyField(1)], …,
        ' $[KeyField(9)])". The caller fills {0} with String.Format, and the $[...] tokens must be
        ' replaced before the command reaches CallApplicationFunction, which warns about any "$"
        ' left.
        Dim func As New StringBuilder("gbControlCenterDrilldown({0}, ")
        func.Append("$[PartGuid]")
        func.Append(", 0")
        For i = 1 To 9
            func.Append(", ")
            func.Append("$[KeyField(" + i.ToString + ")]")
        Next
        func.Append(")")

        Return func.ToString
    End Function

#Region "HostedParts"

    Protected Property HostedSubParts As List(Of IPartControl)

    Public Sub AddHostedSubPart(control As IPartControl) Implements IHostPresenter.AddHostedSubPart
        ' The list is created on first use.
        If HostedSubParts Is Nothing Then HostedSubParts = New List(Of IPartControl)
        HostedSubParts.Add(control)
    End Sub

    Public Sub RemoveHostedSubPart(control As IPartControl) Implements IHostPresenter.RemoveHostedSubPart
        ' Also created here, so removing from an empty host is a no-op.
        If HostedSubParts Is Nothing Then HostedSubParts = New List(Of IPartControl)

        For Each hostedPart In HostedSubParts
            If ReferenceEquals(hostedPart, control) Then
                ' Removes only the first entry with the same reference and returns at once;
                ' changing a list inside For Each would make the next iteration throw.
                HostedSubParts.Remove(hostedPart)
                Return
            End If
        Next
    End Sub

#End Region

#Region "Notification"
    Public Overridable Sub ShowWindowsNotification(text As String) Implements IHostPresenter.ShowWindowsNotification
    End Sub

#End Region

#Region "ICachedHostPresenter"

    Public Overridable Function PrepareToGetCachedForEmptyReopen() As Boolean Implements IHostPresenter.PrepareToGetCachedForEmptyReopen
        ' By default the host is not kept for an empty reopen, and its environment revision always
        ' counts as valid.
        Return False
    End Function

    Public Overridable Function IsEnviromentRevisionValid() As Boolean Implements IHostPresenter.IsEnviromentRevisionValid
        Return True
    End Function

    Public Overridable Function IsEnviromentRevisionValidAsync() As Threading.Tasks.Task(Of Boolean) Implements IHostPresenter.IsEnviromentRevisionValidAsync
        ' Wraps the synchronous result, so overriding IsEnviromentRevisionValid changes both
        ' forms.
        Return Task.FromResult(Of Boolean)(IsEnviromentRevisionValid())
    End Function

    Public Overridable Function PrepareReopenAsync() As Threading.Tasks.Task Implements IHostPresenter.PrepareReopenAsync
        ' Returns an already completed task.
        Return Task.FromResult(Of Boolean)(False)
    End Function

    Public Overridable Sub PrepareReopenFinished() Implements IHostPresenter.PrepareReopenFinished
    End Sub

#End Region


    Public Function BlockUserInput() As IDisposable Implements IHostPresenter.BlockUserInput
        ' Each call returns its own disposable from the monitor; disposing it ends that caller's
        ' block.
        Return _blockUserInputMonitor.EnterWithSafeDisposable()
    End Function

    ''' <summary>
    ''' Hooks given to the monitor. They are empty in the base, so blocking has no visible effect
    ''' unless a subclass overrides them.
    ''' </summary>
    Protected Overridable Sub ApplyBlockUserInput()

    End Sub

    Protected Overridable Sub RemoveBlockUserInput()

    End Sub

#Region "SAIP usage tracking"

    ''' <summary>Creates or increases a string counter.</summary>
    ''' <param name="key">Key of the counter.</param>
    Public Sub CreateOrIncreaseSaipCounter(key As String) Implements IHostPresenter.CreateOrIncreaseSaipCounter
        ' Empty keys are ignored, and without a Mandant nothing is counted.
        If String.IsNullOrEmpty(key) Then Exit Sub

        If Me.Mandant IsNot Nothing Then
            Me.Mandant.CreateOrIncreaseCounter(key)
        End If
    End Sub

    ''' <summary>Creates or sets SystemData.</summary>
    ''' <param name="key">Key of the value.</param>
    ''' <param name="value">Value</param>
    Public Sub CreateOrSetSaipSystemData(key As String, value As String) Implements IHostPresenter.CreateOrSetSaipSystemData
        ' Both key and value must be non-empty; otherwise nothing is written.
        If String.IsNullOrEmpty(key) Then Exit Sub
        If String.IsNullOrEmpty(value) Then Exit Sub

        If Me.Mandant IsNot Nothing Then
            Me.Mandant.CreateOrSetSystemData(key, value)
        End If
    End Sub

    ''' <summary>Executes the SAIP tracing for CC parts.</summary>
    ''' <param name="parts">List to execute.</param>
    Protected Sub SaipCountCCParts(parts As List(Of IPartControl))
        Dim partsCount As Integer
        Dim part As IPartControl
        Dim partCounterName As String

        If parts IsNot Nothing Then
            partsCount = parts.Count
            ' An empty list, or Nothing, writes nothing.
            If partsCount = 0 Then Exit Sub

            For i = 0 To partsCount - 1
                part = parts(i)
                ' Keys carry the index with at least two digits: parts 0, 1 and 12 write CCPart00,
                ' CCPart01 and CCPart12, and index 100 gives CCPart100. Each value is the part's
                ' Metadata.KeyValue; CreateOrSetSaipSystemData drops empty values.
                partCounterName = "CCPart" & i.ToString("00")
                Me.CreateOrSetSaipSystemData(partCounterName, part.Metadata.KeyValue)
            Next
        End If
    End Sub

#End Region

#Region "IDisposable Support "
    Private disposedValue As Boolean ' Uses to detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes repeated calls do nothing. DisposeManaged runs only for explicit
        ' disposal, while FreeUnmanaged runs in both cases.
        If Not Me.disposedValue Then
            If disposing Then
                DisposeManaged()
            End If

            FreeUnmanaged()
        End If
        Me.disposedValue = True
    End Sub

    Protected Overridable Sub DisposeManaged()

    End Sub

    Protected Overridable Sub FreeUnmanaged()

    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Dispose(True) has already released everything, so finalization is suppressed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
