Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Link
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' The application that hosts the parts (the Control Center, a viewer, a drill-down window). HostBase
''' implements it; the parts reach the host's context, dialogs and application calls through it.
''' </summary>
Public Interface IHost
    ''' <summary>
    ''' Readable and writable through the interface, unlike AppInfo, ExportSettings and
    ''' IsInplaceDrilldownPossible, which callers can only read.
    ''' </summary>
    Property AccessFormHandle() As Integer
    Sub ActivateAfterLightBox()
    Sub ActivateAllParts()
    Sub AddHostedSubPart(control As IPartControl)
    ReadOnly Property AppInfo() As ApplicationContext
    Function CallApplicationFunction(functionCall As String, source As Object) As Object
    ''' <summary>
    ''' Data is passed ByRef, so the implementation may put a different container into the caller's
    ''' variable as well as returning its string result.
    ''' </summary>
    Function CallApplicationLibrary(func As [Function], ByRef data As Renlarex.Core.Data.DataContainer, customParam As String) As String
    ''' <summary>
    ''' The same call with a transfer dictionary, also passed ByRef, so the implementation can hand
    ''' a different dictionary back to the caller.
    ''' </summary>
    Function CallApplicationLibrary(func As [Function], ByRef data As Renlarex.Core.Data.DataContainer, customParam As String, ByRef transferContainer As Dictionary(Of String, Object)) As String
    Sub ClosePrintPreview()
    Sub CreateOrIncreaseSaipCounter(key As String)
    Sub CreateOrSetSaipSystemData(key As String, value As String)
    Sub CreatePrintPreview(mode As Short, partName As String, partId As String, partTitle As String, partType As Short, imagePath As String, partServiceId As String)
    Sub DeactivateAllParts()
    Sub DeactivateBeforeLightBox()
    ReadOnly Property ExportSettings() As PrintAndExportSettings
    Function GetApplicationMenuTree() As LinkTreeInfoItem
    Function GetDrilldownCallFormat() As String
    Function GetImageResourcePath(imageName As String) As String
    Function GetInternetCallFormat() As String
    Function HasPart(partId As String) As Boolean
    ''' <summary>
    ''' Path is ByRef: besides the returned string, the implementation can write a changed path back
    ''' into the caller's variable.
    ''' </summary>
    Function InitializePdfPrinter(ByRef path As String, description As String, autoOpen As Boolean) As String
    ReadOnly Property IsInplaceDrilldownPossible As Boolean
    Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter)
    ''' <summary>
    ''' Overload that also takes newDrillDownId; an implementing class must provide both overloads.
    ''' </summary>
    Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter, newDrillDownId As String)
    Sub RaiseFormClose()
    Sub RaiseFormMaximize()
    Sub RaiseFormMinimize()
    Sub RaiseFormVisible(isVisible As Boolean)
    Sub Release()
    Sub RemoveHostedSubPart(control As IPartControl)
    Sub SendPdfToMail(pdfFile As String)
    ''' <summary>
    ''' Calls made through IHost use the optional defaults declared here, whatever defaults the
    ''' implementing class declares: unless given, darkening is on, the new design is off and
    ''' warnings is Nothing.
    ''' </summary>
    Function ShowCustomMessageBox(parent As UIElement, messageFooter As String, messageType As Enumerations.MessageType, Optional title As String = "", Optional button1Text As String = "", Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False, Optional warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel
    ''' <summary>
    ''' Overload that adds messageHeader ahead of messageFooter; its other optional parameters and
    ''' their defaults match the first overload's.
    ''' </summary>
    Function ShowCustomMessageBox(parent As UIElement, messageHeader As String, messageFooter As String, messageType As Enumerations.MessageType, Optional title As String = "", Optional button1Text As String = "", Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional withDarkening As Boolean = True, Optional showInNewDesign As Boolean = False, Optional warnings As DialogErrorItems = Nothing) As CustomMessageBoxViewModel
    Sub ShowHelp(dialogName As String)
    ''' <summary>
    ''' Unlike ShowCustomMessageBox, this returns only the box's CustomMessageBoxState and has no
    ''' darkening or warnings parameters; a defaultButton left as Nothing passes no value.
    ''' </summary>
    Function ShowModalMessageBox(parent As UIElement, message As String, messageType As Enumerations.MessageType, Optional title As String = "", Optional button1Text As String = "", Optional button2Text As String = "", Optional cancelButton As Boolean = False, Optional showInNewDesign As Boolean = False, Optional defaultButton As System.Nullable(Of Integer) = Nothing) As StateChangedEventArgs.CustomMessageBoxState
    Sub ShowPrintPreview()
    Function ShowSaveFileDialog(dialogTitle As String, defaultExtension As String, filter As String, fileName As String) As String
    Sub UpdateDrilldownTitle(partName As String, callerId As String, title As String)
End Interface
