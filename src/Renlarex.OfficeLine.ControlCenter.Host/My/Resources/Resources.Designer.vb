Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")>  _
    Friend Module Resources
        
        Private _factory As Global.Renlarex.Core.Resources.ResourceManagerFactory
        
        Private _resourceCulture As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
            Get
                If Object.ReferenceEquals(_factory, Nothing) Then
                    Dim temp As Global.Renlarex.Core.Resources.ResourceManagerFactory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.OfficeLine.ControlCenter.Host.Resources", GetType(Resources).Assembly)
                    _factory = temp
                End If
                Return _factory
            End Get
        End Property
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                Return ResourceManagerFactory.GetResourceManager(_resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AddPart() As String
            Get
                Return Resources.ResourceManager.GetString("AddPart", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cancel() As String
            Get
                Return Resources.ResourceManager.GetString("Cancel", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Close() As String
            Get
                Return Resources.ResourceManager.GetString("Close", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CloseDrilldownChildren() As String
            Get
                Return Resources.ResourceManager.GetString("CloseDrilldownChildren", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ClosePreview() As String
            Get
                Return Resources.ResourceManager.GetString("ClosePreview", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectWith() As String
            Get
                Return Resources.ResourceManager.GetString("ConnectWith", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DrilldownPartError() As String
            Get
                Return Resources.ResourceManager.GetString("DrilldownPartError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorReport() As String
            Get
                Return Resources.ResourceManager.GetString("ErrorReport", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTitle() As String
            Get
                Return Resources.ResourceManager.GetString("ErrorTitle", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GoToBackground() As String
            Get
                Return Resources.ResourceManager.GetString("GoToBackground", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Hide() As String
            Get
                Return Resources.ResourceManager.GetString("Hide", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoTitle() As String
            Get
                Return Resources.ResourceManager.GetString("InfoTitle", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InitializationOfRealTimeCoreFailed() As String
            Get
                Return Resources.ResourceManager.GetString("InitializationOfRealTimeCoreFailed", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InitializeMethodErrorBase() As String
            Get
                Return Resources.ResourceManager.GetString("InitializeMethodErrorBase", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidPivotLicense() As String
            Get
                Return Resources.ResourceManager.GetString("InvalidPivotLicense", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidSage100License() As String
            Get
                Return Resources.ResourceManager.GetString("InvalidSage100License", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidSettingsError() As String
            Get
                Return Resources.ResourceManager.GetString("InvalidSettingsError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingPart() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingPart", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingPartError() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingPartError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingReport() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingReport", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingUserParts() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingUserParts", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingUserPartsError() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingUserPartsError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingUserSettings() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingUserSettings", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LoadingUserSettingsError() As String
            Get
                Return Resources.ResourceManager.GetString("LoadingUserSettingsError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Maximize() As String
            Get
                Return Resources.ResourceManager.GetString("Maximize", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoDataAvailable() As String
            Get
                Return Resources.ResourceManager.GetString("NoDataAvailable", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoServerEndpoints() As String
            Get
                Return Resources.ResourceManager.GetString("NoServerEndpoints", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoteTitle() As String
            Get
                Return Resources.ResourceManager.GetString("NoteTitle", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PartClosingMessage() As String
            Get
                Return Resources.ResourceManager.GetString("PartClosingMessage", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PartIsNotAccessable() As String
            Get
                Return Resources.ResourceManager.GetString("PartIsNotAccessable", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PreloadUiResourcesInfo() As String
            Get
                Return Resources.ResourceManager.GetString("PreloadUiResourcesInfo", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preview() As String
            Get
                Return Resources.ResourceManager.GetString("Preview", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrinterSettingsTitle() As String
            Get
                Return Resources.ResourceManager.GetString("PrinterSettingsTitle", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrintPending() As String
            Get
                Return Resources.ResourceManager.GetString("PrintPending", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Reduce() As String
            Get
                Return Resources.ResourceManager.GetString("Reduce", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RefreshAll() As String
            Get
                Return Resources.ResourceManager.GetString("RefreshAll", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReportOpenedInExternalWindow() As String
            Get
                Return Resources.ResourceManager.GetString("ReportOpenedInExternalWindow", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SageAktuellKeinBrowser() As String
            Get
                Return Resources.ResourceManager.GetString("SageAktuellKeinBrowser", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SageAktuellTitel() As String
            Get
                Return Resources.ResourceManager.GetString("SageAktuellTitel", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SageAktuellTitelDescription() As String
            Get
                Return Resources.ResourceManager.GetString("SageAktuellTitelDescription", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SaveMethodErrorBase() As String
            Get
                Return Resources.ResourceManager.GetString("SaveMethodErrorBase", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SearchingServer() As String
            Get
                Return Resources.ResourceManager.GetString("SearchingServer", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ServerUnavailable() As String
            Get
                Return Resources.ResourceManager.GetString("ServerUnavailable", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ServerUnavailableUnexpectedError() As String
            Get
                Return Resources.ResourceManager.GetString("ServerUnavailableUnexpectedError", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Settings() As String
            Get
                Return Resources.ResourceManager.GetString("Settings", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SwitchToPreview() As String
            Get
                Return Resources.ResourceManager.GetString("SwitchToPreview", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UpdateMethodErrorBase() As String
            Get
                Return Resources.ResourceManager.GetString("UpdateMethodErrorBase", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WaitPrint() As String
            Get
                Return Resources.ResourceManager.GetString("WaitPrint", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Workplace() As String
            Get
                Return Resources.ResourceManager.GetString("Workplace", _resourceCulture)
            End Get
        End Property
        
        Friend Function GetString(ByVal resourceNumber As Short) As String
            Dim key As String = String.Concat("str", resourceNumber.ToString("#####", Global.System.Globalization.CultureInfo.InvariantCulture))
            Return Resources.ResourceManager.GetString(key, _resourceCulture)
        End Function
        
        Friend Function ConnectWithFormat(ByVal arg0 As Object) As String
            Return String.Format(ConnectWith, arg0)
        End Function
        
        Friend Function ErrorReportFormat(ByVal arg0 As Object) As String
            Return String.Format(ErrorReport, arg0)
        End Function
        
        Friend Function InvalidSettingsErrorFormat(ByVal arg0 As Object) As String
            Return String.Format(InvalidSettingsError, arg0)
        End Function
        
        Friend Function ReportOpenedInExternalWindowFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(ReportOpenedInExternalWindow, arg0, arg1)
        End Function
        
        Friend Function SageAktuellKeinBrowserFormat(ByVal arg0 As Object) As String
            Return String.Format(SageAktuellKeinBrowser, arg0)
        End Function
        
        Friend Function ServerUnavailableFormat(ByVal arg0 As Object) As String
            Return String.Format(ServerUnavailable, arg0)
        End Function
        
        Friend Function ServerUnavailableUnexpectedErrorFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(ServerUnavailableUnexpectedError, arg0, arg1)
        End Function
    End Module
End Namespace
