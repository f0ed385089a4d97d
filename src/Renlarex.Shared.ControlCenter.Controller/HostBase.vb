Imports System.Text
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Controller.DevExpressExtensions
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

''' <summary>
''' Defines the base class for the host implementation in requested application. 
''' </summary>
Public Class HostBase : Implements IHost, IDisposable

#Region "Variables"

    ''' <summary>
    ''' The host takes ownership of this context. Dispose disposes it, so a caller must not
    ''' share one context between hosts that are disposed separately.
    ''' </summary>
    Private _appInfo As ApplicationContext
    Private _exportSettings As PrintAndExportSettings
    ''' <summary>
    ''' This is relative to ApplicationContextProvider.PathShared, not to the working directory;
    ''' see GetImageResourcePath.
    ''' </summary>
    Private Const BitmapFolder As String = "Bitmaps\UI"
    Private Const BitmapExtension As String = ".png"
    ''' <summary>
    ''' This is a composite format string. The caller fills {0} with String.Format, so any other
    ''' literal braces added here would need doubling.
    ''' </summary>
    Private Const InternetFunctionCall As String = "gbShowWebsite({0})"

#End Region

#Region "Construction"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="HostBase"/> class.
    ''' </summary>
    Public Sub New()
        ' The parameterless host starts at 100% zoom with a fresh context and fresh export
        ' settings. Dispose still disposes that context.
        _new(1, New ApplicationContext, New PrintAndExportSettings())
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="HostBase"/> class.
    ''' </summary>
    ''' <param name="zoomFactor">The zoom factor.</param>
    ''' <param name="appInfo">The application information.</param>
    Public Sub New(ByVal zoomFactor As Single, ByVal appInfo As ApplicationContext)
        _new(zoomFactor, appInfo, New PrintAndExportSettings())
    End Sub


    ''' <summary>
    ''' Initializes a new instance of the <see cref="HostBase"/> class.
    ''' </summary>
    ''' <param name="zoomFactor">The zoom factor.</param>
    ''' <param name="appInfo">The application information.</param>
    ''' <param name="exportSettings">The export settings.</param>
    Public Sub New(ByVal zoomFactor As Single, ByVal appInfo As ApplicationContext, ByVal exportSettings As PrintAndExportSettings)
        _new(zoomFactor, appInfo, exportSettings)
    End Sub

    ''' <summary>
    ''' Constructor. Encapsulates common initializations, when hosting in Access specifically.
    ''' </summary>
    Private Sub _New(ByVal zoomFactorIn As Single, ByVal appInfoIn As ApplicationContext, ByVal exportSettingsIn As PrintAndExportSettings)
        ' VB names are case-insensitive, so this writes the backing field _zoomFactor
        ' directly. An override of the ZoomFactor setter is not called during construction.
        _ZoomFactor = zoomFactorIn
        _appInfo = appInfoIn
        _exportSettings = exportSettingsIn
        ' This runs on every construction, not once per process, so creating several hosts
        ' calls Init repeatedly.
        PartHelperPublic.Init()
    End Sub
#End Region

    ''' <summary>
    ''' Gets or Sets the Handle of the associated Access Form. Used, if modal MessageBoxes are opened from AP, when hosted in Access.
    ''' </summary>
    ''' <value>
    ''' The handle.
    ''' </value>
    Public Property AccessFormHandle() As Integer Implements IHost.AccessFormHandle

    ''' <summary>
    ''' Gets information about the current Application Vertical (like VT exact, PC exact, ...) and the current VT branch (like VT exact Desktop, VT exact Web, ...).
    ''' </summary>
    ''' <value>
    ''' The application information.
    ''' </value>
    Public Overridable ReadOnly Property AppInfo() As ApplicationContext Implements IHost.AppInfo
        Get
            Return _appInfo
        End Get
    End Property
    Public Overridable ReadOnly Property ExportSettings() As PrintAndExportSettings Implements IHost.ExportSettings
        Get
            Return _exportSettings
        End Get
    End Property


    ''' <summary>
    ''' The base host reports that in-place drilldown is unavailable, and both InplaceDrilldown
    ''' overloads here do nothing. A host that implements them should override this too.
    ''' </summary>
    Public Overridable ReadOnly Property IsInplaceDrilldownPossible As Boolean Implements IHost.IsInplaceDrilldownPossible
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' This defaults to 1 (100%) for instances built through any path that does not set it.
    ''' </summary>
    Private _zoomFactor As Single = 1
    ''' <summary>
    ''' With this, the effective font size of the content (not only data, but also as used for legends, axis texts, tooltips etc.) can be adjusted
    ''' proportionally. <br />-  Value 1 represents 100% • Value 0.5 means 50%, i.e. reduced font size and therefore more contents is fitting in the given space. • 
    ''' Value 1.33 represents 133%, i.e. increased font size. •  Valid values are between 0.02 (2%) and larger.
    ''' </summary>
    ''' <value>
    ''' The zoom factor.
    ''' </value>
    Public Overridable Property ZoomFactor As Single
        Get
            Return _zoomFactor
        End Get
        Set(value As Single)
            ' Any value is stored, including zero or negative ones; the 0.02 lower bound in
            ' the summary is not checked here.
            _zoomFactor = value
        End Set
    End Property

    ''' <summary>
    ''' The Web should 'redirect' some calls to the Host to enable the Host to do some pre- or post actions before the call
    ''' is forwarded to the Renlarex.Applications.Controller.
    ''' </summary>
    ''' <param name="functionCall">The function call.</param>
    ''' <param name="source">The source.</param>
    ''' <returns>
    ''' A String or Integer with additional info depending on the function call.
    ''' </returns>
    ''' <remarks>The Windows-Host uses this to implement missing functions.</remarks>
    Public Overridable Function CallApplicationFunction(ByVal functionCall As String, ByVal source As Object) As Object Implements IHost.CallApplicationFunction
        ' The default returns a boxed Integer 0 instead of a String, so callers must not cast
        ' the result to String unconditionally.
        Return 0
    End Function

    ''' <summary>
    ''' Call a function from Applications Library.
    ''' </summary>
    ''' <param name="func">The Function. Functions like "gbHistorizePart" or "gbFooPartA_Action1", whereas the ending "PartA".
    ''' Paramter data is used to manipulate the Data. CustomParam is used as parameter in function Function_PartKey_Functionname</param>
    ''' <param name="data">The Data</param>
    ''' <param name="customParam">Custom Parameter</param>
    ''' <returns>String containing errors or messages.</returns>
    Public Overridable Function CallApplicationLibrary(ByVal func As [Function], ByRef data As Renlarex.Core.Data.DataContainer, ByVal customParam As String) As String Implements IHost.CallApplicationLibrary
        ' An empty string means "no errors or messages". The base host does nothing with the
        ' function, the data or customParam.
        Return String.Empty
    End Function

    ''' <summary>
    ''' This overload also ignores transferContainer and leaves it unchanged.
    ''' </summary>
    Public Overridable Function CallApplicationLibrary(ByVal func As [Function], ByRef data As Renlarex.Core.Data.DataContainer, ByVal customParam As String, ByRef transferContainer As Dictionary(Of String, Object)) As String Implements IHost.CallApplicationLibrary
        Return String.Empty
    End Function

    ''' <summary>
    ''' Activates all parts of the application window (after deactivation because of e.g. messagebox usage). 
    ''' </summary>
    Public Overridable Sub ActivateAllParts() Implements IHost.ActivateAllParts

    End Sub

    ''' <summary>
    ''' Activates the all parts of the application window after a lightbox was closed. 
    ''' </summary>
    ''' <remarks>
    ''' The implementing host is required to activate the previously active/focused part.
    ''' </remarks>
    Public Overridable Sub ActivateAfterLightBox() Implements IHost.ActivateAfterLightBox

    End Sub

    ''' <summary>
    ''' Deactivates all parts of the application window.
    ''' </summary>
    ''' <remarks>This method should be called before calling the ShowMessageBox method.</remarks>
    Public Overridable Sub DeactivateAllParts() Implements IHost.DeactivateAllParts

    End Sub

    ''' <summary>
    ''' Deactivates the all parts of the application window before a lightbox is opened by the controller. 
    ''' </summary>
    Public Overridable Sub DeactivateBeforeLightBox() Implements IHost.DeactivateBeforeLightBox

    End Sub

    ''' <summary>
    ''' Shows the help for the provided dialog name.
    ''' </summary>
    ''' <param name="dialogName">Name of the context sensitive dialog.</param>
    Public Overridable Sub ShowHelp(ByVal dialogName As String) Implements IHost.ShowHelp

    End Sub

    ''' <summary>
    ''' Updates the drilldown header of the target part.
    ''' </summary>
    ''' <param name="partName">The name of the target part.</param>
    ''' <param name="callerId">The unique drilldown identifier</param>
    ''' <param name="title">The new title.</param>
    Public Overridable Sub UpdateDrilldownTitle(ByVal partName As String, ByVal callerId As String, ByVal title As String) Implements IHost.UpdateDrilldownTitle

    End Sub

    ''' <summary>
    ''' Creates a new print preview.
    ''' </summary>
    ''' <param name="mode">The printer Mode. Following values are allowed -1: OnActivateNavigation using word (replace by _WM_ACTIONPARTPRINT) -2: FullScreenExport, default action (replace be _WM_ACTIONPARTFILE) -9: Export in XPS format (replace by WP) -10: Export in PDF format (replace by WP) -11: Export in XLS format (replace by WP) -12: Export in DOC format (replace by WP)</param>
    ''' <param name="partName">The part Region.</param>
    ''' <param name="partTitle">The part Label.</param>
    ''' <param name="partType">The part Type.</param>
    ''' <param name="imagePath">The path to the image of the part.</param>
    Public Overridable Sub CreatePrintPreview(ByVal mode As Short, ByVal partName As String, ByVal partId As String, ByVal partTitle As String, ByVal partType As Short, ByVal imagePath As String, ByVal partServiceId As String) Implements IHost.CreatePrintPreview

    End Sub

    ''' <summary>
    ''' Shows the print preview.
    ''' </summary>
    Public Overridable Sub ShowPrintPreview() Implements IHost.ShowPrintPreview

    End Sub

    ''' <summary>
    ''' Closes the print preview.
    ''' </summary>
    Public Overridable Sub ClosePrintPreview() Implements IHost.ClosePrintPreview

    End Sub

    ''' <summary>
    ''' Initializes the integrated pdf printer.
    ''' </summary>
    ''' <param name="path">The path or file name to set. May also be a pattern with <c>**</c>, <c>n</c> or <c>r</c> characters for automatic file number or 
    ''' running file number replacement.</param>
    ''' <param name="description">The description to set. May also be a pattern with <c>**</c>, <c>n</c> or <c>r</c> characters for automatic file number or 
    ''' running file number replacement.</param>
    ''' <param name="autoOpen">Indicates if the pdf should be automatically opened after creation.</param>
    ''' <returns>
    ''' An error message (if any).
    ''' </returns>
    ''' <remarks>
    ''' Supports at least the <c>**</c> pattern for automatical file or running file number replacement.
    ''' </remarks>
    Public Overridable Function InitializePdfPrinter(ByRef path As String, description As String, autoOpen As Boolean) As String Implements IHost.InitializePdfPrinter
        ' The default leaves the ByRef path untouched and reports no error, although no
        ' printer is initialized.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Sends a pdf attached to an mail.
    ''' </summary>
    ''' <param name="pdfFile">The pdf file.</param>
    Public Overridable Sub SendPdfToMail(pdfFile As String) Implements IHost.SendPdfToMail

    End Sub

    ''' <summary>
    ''' Determines whether a part with the given part reference exists.
    ''' </summary>
    ''' <param name="partId">The part.</param>
    ''' <returns>
    ''' <c>True</c> if the part reference exists; otherwise <c>False</c>.
    ''' </returns>
    Public Overridable Function HasPart(ByVal partId As String) As Boolean Implements IHost.HasPart
        ' The base host knows no parts, so every lookup fails until a derived host overrides
        ' this.
        Return False
    End Function

    ''' <summary>
    ''' Shows a custom message box.
    ''' </summary>
    ''' <param name="parent">The parent window, which should be darkend when showing the dialog.</param>
    ''' <param name="messageFooter">The message.</param>
    ''' <param name="messageType">The type of the message.</param>
    ''' <param name="title">The title of the message box dialog.</param>
    ''' <param name="button1Text">The text of button 1. Leave empty to use defaults (OK/Yes).</param>
    ''' <param name="button2Text">The text of button 2. Leave empty to use defaults (Cancel/No).</param>
    ''' <param name="cancelButton">Should the button 2 be visible?</param>
    ''' <param name="withDarkening"> should the background be darked?</param>
    ''' <returns>
    ''' The view model for additional handling.
    ''' </returns>
    ''' <exception cref="NullReferenceException">No parent view model found for the current part. Either a part is not existing or the current parent are
    ''' not from type view or part.</exception>
    Public Overridable Function ShowCustomMessageBox(ByVal parent As UIElement, _
                                                     ByVal messageFooter As String, _
                                                     ByVal messageType As Enumerations.MessageType, _
                                                     Optional ByVal title As String = "", Optional ByVal button1Text As String = "", Optional ByVal button2Text As String = "", _
                                                     Optional ByVal cancelButton As Boolean = False, Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False,
                                                     Optional ByVal warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel _
                                                     Implements IHost.ShowCustomMessageBox
        ' The False argument is passed through to the view model's constructor unchanged; its
        ' meaning is defined there.
        Dim modal As New CustomMessageBoxViewModel(False)
        With modal
            .MessageFooter = messageFooter
            .Type = messageType
            .Title = title
            .ButtonText1 = button1Text
            .ButtonText2 = button2Text
            .HasCancelButton = cancelButton
            .WithDarkening = withDarkening
            ' Nothing is allowed here and is the default for callers that have no warnings to
            ' show.
            .Warnings = warnings
        End With
        ' When the new design is requested, the model is only built and returned, and opening
        ' it is left to the caller. Because of this check, this method only ever passes
        ' False to OpenMessagebox for showInNewDesign.
        If Not showInNewDesign Then
            ' AccessFormHandle is passed so a box opened while hosted in Access can be made
            ' modal to that form. It is 0 unless the host sets it.
            Call PartHelperPublic.OpenMessagebox(AppInfo, parent, showInNewDesign, modal, AccessFormHandle, Nothing)
        End If
        Return modal
    End Function

    ''' <summary>
    ''' Shows a custom message box.
    ''' </summary>
    ''' <param name="parent">The parent window, which should be darkend when showing the dialog.</param>
    ''' <param name="messageHeader">The MessageHeader.</param>
    ''' <param name="messageFooter">The message.</param>
    ''' <param name="messageType">The type of the message.</param>
    ''' <param name="title">The title of the message box dialog.</param>
    ''' <param name="button1Text">The text of button 1. Leave empty to use defaults (OK/Yes).</param>
    ''' <param name="button2Text">The text of button 2. Leave empty to use defaults (Cancel/No).</param>
    ''' <param name="cancelButton">Should the button 2 be visible?</param>
    ''' <param name="withDarkening"> should the background be darked?</param>
    ''' <returns>
    ''' The view model for additional handling.
    ''' </returns>
    ''' <exception cref="NullReferenceException">No parent view model found for the current part. Either a part is not existing or the current parent are
    ''' not from type view or part.</exception>
    Public Function ShowCustomMessageBox(ByVal parent As UIElement, _
                                         ByVal messageHeader As String, ByVal messageFooter As String, _
                                         ByVal messageType As Enumerations.MessageType, _
                                         Optional ByVal title As String = "", Optional ByVal button1Text As String = "", Optional ByVal button2Text As String = "", _
                                         Optional ByVal cancelButton As Boolean = False, Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False,
                                         Optional ByVal warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel _
                                         Implements IHost.ShowCustomMessageBox
        ' This overload differs from the one above only in also setting MessageHeader. The
        ' other overload leaves the header at the view model's default.
        Dim modal As New CustomMessageBoxViewModel(False)
        With modal
            .MessageHeader = messageHeader
            .MessageFooter = messageFooter
            .Type = messageType
            .Title = title
            .ButtonText1 = button1Text
            .ButtonText2 = button2Text
            .HasCancelButton = cancelButton
            .WithDarkening = withDarkening
            .Warnings = warnings
        End With
        ' As in the other overload, the new design only builds the model and does not open it.
        If Not showInNewDesign Then
            Call PartHelperPublic.OpenMessagebox(AppInfo, parent, showInNewDesign, modal, AccessFormHandle, Nothing)
        End If
        Return modal
    End Function

    ''' <summary>
    ''' This is a single field per host instance. Nested or concurrent ShowModalMessageBox calls
    ''' on the same host share it, and the inner call's reset to Waiting lets the outer loop
    ''' keep waiting.
    ''' </summary>
    Private _messageBoxState As StateChangedEventArgs.CustomMessageBoxState
    ''' <summary>
    ''' Shows a custom message box.
    ''' </summary>
    ''' <param name="parent">The parent window, which should be darkend when showing the dialog.</param>
    ''' <param name="message">The message.</param>
    ''' <param name="messageType">The type of the message.</param>
    ''' <param name="title">The title of the message box dialog.</param>
    ''' <param name="button1Text">The text of button 1. Leave empty to use defaults (OK/Yes).</param>
    ''' <param name="button2Text">The text of button 2. Leave empty to use defaults (Cancel/No).</param>
    ''' <param name="cancelButton">Should the button 2 be visible?</param>
    ''' <param name="defaultButton">Optional parameter, which control should be focused by default. 1 means that button 1 should be set 
    ''' default focussed, 2 means that button 2 should be default focussed.</param>
    ''' <returns>
    ''' The state of the message box.
    ''' </returns>
    Public Function ShowModalMessageBox(ByVal parent As UIElement,
                                        ByVal message As String, ByVal messageType As Enumerations.MessageType,
                                        Optional ByVal title As String = "", Optional ByVal button1Text As String = "", Optional ByVal button2Text As String = "",
                                        Optional ByVal cancelButton As Boolean = False, Optional ByVal showInNewDesign As Boolean = False,
                                        Optional defaultButton As System.Nullable(Of Integer) = Nothing) _
            As StateChangedEventArgs.CustomMessageBoxState Implements IHost.ShowModalMessageBox


        ' This must be Waiting before the box is shown, because the loop below exits as soon
        ' as the value changes.
        _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
        ' The message becomes the footer. Darkening is always on, and warnings are never
        ' passed for modal boxes.
        Dim modal As CustomMessageBoxViewModel = ShowCustomMessageBox(parent,
                                            message, messageType,
                                            title, button1Text, button2Text,
                                            cancelButton, True, showInNewDesign, Nothing)
        ' The handler is attached only after ShowCustomMessageBox returns. The loop can only
        ' end through MessageBoxOnClose, so a state change raised before this line is not
        ' seen.
        AddHandler modal.StateChanged, AddressOf MessageBoxOnClose
        If showInNewDesign Then
            Call PartHelperPublic.OpenMessagebox(AppInfo, parent, showInNewDesign, modal, AccessFormHandle, Nothing)
        End If
        ' This is a nested wait on the UI thread. Blocking would freeze the dialog, so pending
        ' dispatcher work is pumped until the box reports a state other than Waiting.
        While _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
            ' Pumping down to ApplicationIdle lets input, rendering and the button bindings of
            ' the box run while this method waits.
            UIHelper.DoEvents(DispatcherPriority.ApplicationIdle)
            ' The short sleep keeps the wait from spinning a core at 100% between pumps; each
            ' iteration costs at least about 5 ms.
            Thread.Sleep(5)
        End While
        ' The result is copied before the reset so the next modal call starts from Waiting
        ' again.
        Dim retState As StateChangedEventArgs.CustomMessageBoxState = _messageBoxState
        _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
        Return retState
    End Function

    ''' <summary>
    ''' Sender is expected to be the CustomMessageBoxViewModel created in ShowModalMessageBox.
    ''' </summary>
    Private Sub MessageBoxOnClose(ByVal sender As Object, ByVal args As StateChangedEventArgs)
        Dim messageBox = TryCast(sender, CustomMessageBoxViewModel)
        ' The handler is detached on the first state change, so later StateChanged events from
        ' the same box cannot overwrite the recorded result.
        RemoveHandler messageBox.StateChanged, AddressOf MessageBoxOnClose
        Select Case args.State
            ' Button1 is not closed here, while Button2 is closed explicitly below. Any other
            ' state is only recorded.
            Case StateChangedEventArgs.CustomMessageBoxState.Button1
                'do nothing
            Case StateChangedEventArgs.CustomMessageBoxState.Button2
                messageBox.Close()
        End Select
        ' The state is set last, so the waiting loop exits only after the handler is detached
        ' and any close has run.
        _messageBoxState = args.State
    End Sub

    ''' <summary>
    ''' Shows the save file dialog.
    ''' </summary>
    ''' <param name="dialogTitle">The dialog title.</param>
    ''' <param name="defaultExtension">The default extension.</param>
    ''' <param name="filter">The filter.</param>
    ''' <param name="fileName">Name of the file.</param>
    ''' <returns>
    ''' The full path selected by the user or an empty string if the user cancels the operation.
    ''' </returns>
    Public Overridable Function ShowSaveFileDialog(ByVal dialogTitle As String, ByVal defaultExtension As String, ByVal filter As String, ByVal fileName As String) As String _
    Implements IHost.ShowSaveFileDialog
        ' An empty string is the same result as a user cancel, so the base host behaves as if
        ' every save dialog was cancelled.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Gets the complete image resource path.
    ''' </summary>
    ''' <param name="imageName">Name of the image.</param>
    ''' <returns>
    ''' The path to the image.
    ''' </returns>
    Public Overridable Function GetImageResourcePath(ByVal imageName As String) As String _
    Implements IHost.GetImageResourcePath
        ' A null or empty name yields an empty path instead of pointing at the bitmap folder
        ' itself.
        If String.IsNullOrEmpty(imageName) Then
            Return String.Empty
        End If

        Dim imagesPath As String = IO.Path.Combine(ApplicationContextProvider.PathShared, BitmapFolder)
        ' The name is passed without extension, and ".png" is always appended. For example, "
        ' Save " becomes PathShared\Bitmaps\UI\Save.png, while "Save.png" would become
        ' Save.png.png. The file is not checked to exist.
        imagesPath = IO.Path.Combine(imagesPath, imageName.Trim() & BitmapExtension)

        Return imagesPath
    End Function


    ''' <summary>
    ''' Gets the complete application menu structure.
    ''' </summary>
    Public Overridable Function GetApplicationMenuTree() As LinkTreeInfoItem Implements IHost.GetApplicationMenuTree
        ' Nothing means the host provides no application menu; callers must handle the missing
        ' tree.
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the call format for the Internet call. Some hosts don't support "gbShowWebsite" and have to use something else instead.
    '''  (e.g Access Host could simply use the "gbShowWebSite(...)" call format.). 
    '''  Windows Host could use "gbShowWebsite(...)" and defines a special "CallApplicationFunction" method in the SignalHandler.
    ''' </summary>
    Public Overridable Function GetInternetCallFormat() As String Implements IHost.GetInternetCallFormat
        ' Derived hosts return a different format when "gbShowWebsite" is not available to
        ' them. The result must keep a single {0} placeholder.
        Return InternetFunctionCall
    End Function

    ''' <summary>
    ''' Gets the drilldown call format for the Internet call.
    '''  Supports up to 9 KEY-Fields for multi-part models.
    ''' </summary>
    Public Overridable Function GetDrilldownCallFormat() As String Implements IHost.GetDrilldownCallFormat
        ' {0} stays in the result for the caller to fill by String.Format, and the $[...]
        ' tokens are left for the macro interpreter.
        Dim sb As New StringBuilder("gbControlCenterDrilldown({0}, ")
        sb.Append("$[PartGuid]")
        ' This fixed 0 argument is part of the call format and sits between the part GUID and
        ' the key fields.
        sb.Append(", 0")
        ' The result is exactly nine key-field slots, whether or not the model uses them:
        ' "gbControlCenterDrilldown({0}, $[PartGuid], 0, $[KeyField(1)], ...,
        ' $[KeyField(9)])".
        For i As Integer = 1 To 9
            sb.Append(", ")
            ' InvariantCulture keeps the index as plain ASCII digits whatever the UI culture
            ' is.
            sb.Append("$[KeyField(" & i.ToString(Globalization.CultureInfo.InvariantCulture) & ")]")
        Next
        sb.Append(")")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' In-place-drill could only be supported if the host is able to work without display stuff and jumps right into the model.
    ''' If e.g. a windows host needs to open a new window or a tab, then in-place-drill won't be possible.
    ''' </summary>
    ''' <param name="partName">Name of the part.</param>
    ''' <param name="parameter">The parameter.</param>
    Public Overridable Sub InplaceDrilldown(ByVal partName As String, ByVal parameter As DrilldownParameter) Implements IHost.InplaceDrilldown

    End Sub

    ''' <summary>
    ''' In place drill down implementation.
    ''' </summary>
    ''' <param name="partName">The target part.</param>
    ''' <param name="parameter">The drilldown parameters.</param>
    ''' <param name="newDrillDownId">The new drilldown id.</param>
    Public Overridable Sub InplaceDrilldown(ByVal partName As String, ByVal parameter As DrilldownParameter, ByVal newDrillDownId As String) Implements IHost.InplaceDrilldown

    End Sub

    ''' <summary>
    ''' Releases this instance.
    ''' </summary>
    Public Overridable Sub Release() Implements IHost.Release
    End Sub

#Region "Access-Form related stuff"
    ''' <summary>
    ''' The Access-form hooks below are no-ops in the base host, and they are not Overridable. A
    ''' derived host can only shadow them or re-implement IHost.
    ''' </summary>
    Public Sub RaiseFormClose() Implements IHost.RaiseFormClose

    End Sub

    Public Sub RaiseFormMaximize() Implements IHost.RaiseFormMaximize

    End Sub

    Public Sub RaiseFormMinimize() Implements IHost.RaiseFormMinimize

    End Sub

    Public Sub RaiseFormVisible(ByVal isVisible As Boolean) Implements IHost.RaiseFormVisible
    End Sub

    Public Sub AddHostedSubPart(ByVal control As IPartControl) Implements IHost.AddHostedSubPart

    End Sub

    Public Sub RemoveHostedSubPart(ByVal control As IPartControl) Implements IHost.RemoveHostedSubPart

    End Sub

#End Region

    ''' <summary>
    ''' These counter and system-data hooks do nothing in the base host and are not Overridable
    ''' either.
    ''' </summary>
    Public Sub CreateOrIncreaseSaipCounter(ByVal key As String) Implements IHost.CreateOrIncreaseSaipCounter

    End Sub

    Public Sub CreateOrSetSaipSystemData(ByVal key As String, ByVal value As String) Implements IHost.CreateOrSetSaipSystemData

    End Sub

#Region "Dispose"
    ''' <summary>
    ''' Only managed state is released. After this, AppInfo returns Nothing, and a second
    ''' Dispose skips the context because the field is cleared.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If _appInfo IsNot Nothing Then
                _appInfo.Dispose()
                _appInfo = Nothing
            End If
        End If
    End Sub
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' This class declares no finalizer. The call follows the standard pattern, so a
        ' finalizer in a derived class does not run after explicit disposal.
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' Provides event data for the <i>ItemSelected</i> event.
''' </summary>
Public Class ItemSelectedEventArgs : Inherits EventArgs

    ''' <summary>
    ''' The parameter is stored as given; Nothing is not rejected.
    ''' </summary>
    Public Sub New(ByVal param As DrilldownParameter)
        Me.Parameter = param
    End Sub

    ''' <summary>
    ''' Gets the newly selected item.
    ''' </summary>
    ''' <value>
    ''' The new item.
    ''' </value>
    Public Property Parameter() As DrilldownParameter
End Class

''' <summary>
''' Provides event data for the <i>ItemSelectionChanging</i> event.
''' </summary>
Public Class ItemSelectionChangingEventArgs : Inherits AsyncAwaitSupportedEventArgs
    ''' <summary>
    ''' Both parameters are stored as given and may be Nothing, for example when there is no
    ''' previous selection.
    ''' </summary>
    Public Sub New(ByVal oldParameter As DrilldownParameter, ByVal newParameter As DrilldownParameter)
        Me.OldParameter = oldParameter
        Me.NewParameter = newParameter
        ' Cancel starts False, so the selection change is not vetoed unless a handler sets it
        ' to True.
        Me.Cancel = False
    End Sub

    ''' <summary>
    ''' Gets the currently selected item.
    ''' </summary>
    ''' <value>
    ''' The current item.
    ''' </value>
    Public Property OldParameter() As DrilldownParameter

    ''' <summary>
    ''' Gets the newly selected item.
    ''' </summary>
    ''' <value>
    ''' The new item.
    ''' </value>
    Public Property NewParameter() As DrilldownParameter
    ''' <summary>
    ''' Gets or sets the cancel value.
    ''' </summary>
    ''' <value>
    ''' true if cancel; otherwise, false.
    ''' </value>
    Public Property Cancel() As Boolean
End Class

''' <summary>
''' Event args for OnLoadCompleted event.
''' </summary>
Public Class AsyncLoadCompletedEventArgs : Inherits EventArgs
    ''' <summary>
    ''' Both flags can be True at once; nothing here makes them mutually exclusive.
    ''' </summary>
    Public Sub New(ByVal isCanceled As Boolean, ByVal isError As Boolean)
        Me.IsCanceled = isCanceled
        Me.IsError = isError
    End Sub

    ''' <summary>
    ''' Gets or sets the value that indicates if loading was canceled.
    ''' </summary>
    ''' <value>
    ''' true if is canceled; otherwise, false.
    ''' </value>
    Public Property IsCanceled() As Boolean
    ''' <summary>
    ''' Gets or setsthe value that indicates if an error occured while loading.
    ''' </summary>
    ''' <value>
    ''' true if is error; otherwise, false.
    ''' </value>
    Public Property IsError() As Boolean
End Class

''' <summary>
''' Friend class for PreSelectSearchDialogEventArgs
''' </summary>
Friend Class PreSelectSearchDialogEventArgs : Inherits EventArgs
    ''' <summary>
    ''' Represents a method called in response to raising the PreSelectSearchDialog.Result cosed handler
    ''' </summary>
    Public Delegate Sub PreSelectSearchDialogClosedHandler(ByVal sender As Object, _
                                                           ByVal e As PreSelectSearchDialogEventArgs)
    ''' <summary>
    ''' This is a public field, not an event, so assigning it replaces any earlier handler
    ''' instead of adding one.
    ''' </summary>
    Public ClosedHandler As PreSelectSearchDialogClosedHandler

    Public Index As Integer
    Public MultiAccountTitles As String()
    Public CurrentDataClassControl As UIElement

    Public CurrentDataClass As DataClass
    Public UserInputValue As String
    ''' <summary>
    ''' This is kept separately from UserInputValue; neither is assigned here.
    ''' </summary>
    Public UserInputValueSave As String

    Public Sub New()

    End Sub
End Class

Friend Class ShowSearchDialogEventArgs : Inherits EventArgs
    Public Sub New()
        ' AdditionalParameters is always non-Nothing after construction unless a caller
        ' replaces it.
        AdditionalParameters = New AdHocFilterSearchParameters
    End Sub

    Public Host As IHost

    Public Accepted As Boolean
    Public SourceField As DataFieldViewModel
    Public Field1 As DataFieldViewModel
    Public Matchcode1 As DataFieldViewModel
    Public Field2 As DataFieldViewModel
    Public Matchcode2 As DataFieldViewModel
    Public Field3 As DataFieldViewModel
    Public Matchcode3 As DataFieldViewModel
    ''' <summary>
    ''' The user input fields start as empty strings, not Nothing, so they can be compared
    ''' without null checks.
    ''' </summary>
    Public UserInputValue As String = ""
    Public UserInputMatchcode As String = ""
    Public AdditionalParameters As AdHocFilterSearchParameters
    Public PartFullname As String
    Public Closing As Boolean
    ''' <summary>
    ''' When the dialog runs as a nested dispatcher loop, this frame and the Closing flag above
    ''' track the wait. Neither is set here.
    ''' </summary>
    Public DispFrame As DispatcherFrame
    Public DataClassEdit As Global.Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataClassEdit
    Public IsMultiSelectAllowed As Boolean
    Public MultiSelectValues As List(Of SearchDialogMultiSelectRowValues)

    Public Delegate Sub MultiSelectCallbackHandler(ByVal sender As ShowSearchDialogEventArgs)
    ''' <summary>
    ''' This callback takes only the args. AfterSearchCallback below can also cancel through its
    ''' ByRef flag.
    ''' </summary>
    Public MultiSelectCallback As MultiSelectCallbackHandler 'Old concept (Form)
    Public Delegate Sub AfterSearchCallbackHandler(ByVal sender As ShowSearchDialogEventArgs,
                                                   ByRef cancel As Boolean)
    Public AfterSearchCallback As AfterSearchCallbackHandler

End Class

''' <summary>
''' This derives from EventArgs but mostly uses property wrappers around private fields. Closing
''' and DispFrame are plain public fields like those in ShowSearchDialogEventArgs.
''' </summary>
Public Class SelectionDialogModalParameters : Inherits EventArgs
    Public PartFullname As String

    Private _ContainerPartKey As String
    Public Property ContainerPartKey As String
        Get
            Return _ContainerPartKey
        End Get
        Set(ByVal value As String)
            _ContainerPartKey = value
        End Set
    End Property

    Private _SelPart As RealTimeData.Common.SelectionPart
    Public Property SelPart() As RealTimeData.Common.SelectionPart
        Get
            Return _SelPart
        End Get
        Set(value As RealTimeData.Common.SelectionPart)
            _SelPart = value
        End Set
    End Property

    Private _SelControl As PartControls.Selection.SelectionPartControl
    Public Property SelControl() As PartControls.Selection.SelectionPartControl
        Get
            Return _SelControl
        End Get
        Set(value As PartControls.Selection.SelectionPartControl)
            _SelControl = value
        End Set
    End Property


    Private _InParams As NamedParameters
    Public Property InParams As NamedParameters
        Get
            Return _InParams
        End Get
        Set(ByVal value As NamedParameters)
            _InParams = value
        End Set
    End Property

    Private _OutParams As NamedParameters
    Public Property OutParams As NamedParameters
        Get
            Return _OutParams
        End Get
        Set(ByVal value As NamedParameters)
            _OutParams = value
        End Set
    End Property

    Private _ErrorMessage As String
    Public Property ErrorMessage As String
        Get
            Return _ErrorMessage
        End Get
        Set(ByVal value As String)
            _ErrorMessage = value
        End Set
    End Property

    Private _Success As Boolean
    Public Property Success As Boolean
        Get
            Return _Success
        End Get
        Set(ByVal value As Boolean)
            _Success = value
        End Set
    End Property

    Public Closing As Boolean
    Public DispFrame As DispatcherFrame

    ''' <summary>
    ''' This defaults to False, so input values are saved unless a caller opts out.
    ''' </summary>
    Private _DoNotSaveInputValues As Boolean
    Public Property DoNotSaveInputValues() As Boolean
        Get
            Return _DoNotSaveInputValues
        End Get
        Set(ByVal value As Boolean)
            _DoNotSaveInputValues = value
        End Set
    End Property

    ''' <summary>
    ''' This defaults to True, unlike the other flags here, so user settings may be saved unless
    ''' a caller turns it off.
    ''' </summary>
    Private _CanSaveUserSettings As Boolean = True
    Public Property CanSaveUserSettings() As Boolean
        Get
            Return _CanSaveUserSettings
        End Get
        Set(ByVal value As Boolean)
            _CanSaveUserSettings = value
        End Set
    End Property

    Public Sub New()
        ' These assignments only restate the field defaults. ErrorMessage stays Nothing and
        ' Success stays False until the dialog sets them.
        SelPart = Nothing
        SelControl = Nothing
        InParams = Nothing
        OutParams = Nothing
    End Sub
End Class
