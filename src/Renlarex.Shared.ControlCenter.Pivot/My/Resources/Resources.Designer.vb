Option Strict On
Option Explicit On

Imports Renlarex.Core.Resources

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private _factory As Global.Renlarex.Core.Resources.ResourceManagerFactory

        Private _resourceCulture As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set
                _resourceCulture = value
            End Set
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManagerFactory() As Global.Renlarex.Core.Resources.ResourceManagerFactory
            Get
                If ReferenceEquals(_factory, Nothing) Then
                    Dim temp As Global.Renlarex.Core.Resources.ResourceManagerFactory = New Global.Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.ControlCenter.Pivot.Resources", GetType(Resources).Assembly)
                    _factory = temp
                End If
                Return _factory
            End Get
        End Property

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                Return ResourceManagerFactory.GetResourceManager(_resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AvailableFields() As String
            Get
                Return ResourceManager.GetString("AvailableFields", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Average() As String
            Get
                Return ResourceManager.GetString("Average", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Count() As String
            Get
                Return ResourceManager.GetString("Count", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlCaseSensitive() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlCaseSensitive", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlClose() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlClose", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlNext() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlNext", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlPrevious() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlPrevious", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlSearchCaption() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlSearchCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_FindControlWholeWordsOnly() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_FindControlWholeWordsOnly", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDocumentViewerLocalizer_MessageSettingsCaption() As String
            Get
                Return ResourceManager.GetString("CustomDocumentViewerLocalizer_MessageSettingsCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_ColumnHeadersCustomization() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_ColumnHeadersCustomization", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_CustomizationFormAddTo() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_CustomizationFormAddTo", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_CustomizationFormHiddenFields() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_CustomizationFormHiddenFields", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_CustomizationFormListBoxText() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_CustomizationFormListBoxText", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_DataFieldCaption() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_DataFieldCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_DataHeadersCustomization() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_DataHeadersCustomization", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_FilterArea() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_FilterArea", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_FilterHeadersCustomization() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_FilterHeadersCustomization", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_GrandTotal() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_GrandTotal", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuCollapse() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuCollapse", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuCollapseAll() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuCollapseAll", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuExpand() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuExpand", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuExpandAll() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuExpandAll", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuFieldOrder() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuFieldOrder", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuHideField() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuHideField", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuMovetoBeginning() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuMovetoBeginning", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuMovetoEnd() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuMovetoEnd", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuMovetoLeft() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuMovetoLeft", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuMovetoRight() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuMovetoRight", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuRefreshData() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuRefreshData", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuRemoveAllSortByColumn() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuRemoveAllSortByColumn", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuSortFieldByColumn() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuSortFieldByColumn", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PopupMenuSortFieldByRow() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PopupMenuSortFieldByRow", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_PrintDesignerDataHeaders() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_PrintDesignerDataHeaders", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_RowHeadersCustomization() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_RowHeadersCustomization", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPivotGridLocalizer_Total() As String
            Get
                Return ResourceManager.GetString("CustomPivotGridLocalizer_Total", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPreviewLocalizer_PrinterStatus_Busy() As String
            Get
                Return ResourceManager.GetString("CustomPreviewLocalizer_PrinterStatus_Busy", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPreviewLocalizer_PrinterStatus_NotAvailable() As String
            Get
                Return ResourceManager.GetString("CustomPreviewLocalizer_PrinterStatus_NotAvailable", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPreviewLocalizer_PrinterStatus_Ready() As String
            Get
                Return ResourceManager.GetString("CustomPreviewLocalizer_PrinterStatus_Ready", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_AllPages() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_AllPages", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Cancel() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Cancel", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Collate() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Collate", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Copies() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Copies", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_CurrentPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_CurrentPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_DecreaseZoom() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_DecreaseZoom", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_DecreaseZoom_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_DecreaseZoom_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_DocumentMap() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_DocumentMap", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportCsv() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportCsv", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportFile() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportFile", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportHtm() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportHtm", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportImage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportImage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportMht() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportMht", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportPdf() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportPdf", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportRtf() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportRtf", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportTxt() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportTxt", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportXls() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportXls", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportXlsx() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportXlsx", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ExportXps() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ExportXps", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_FilePath() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_FilePath", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_FirstPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_FirstPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_FirstPage_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_FirstPage_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_GoToPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_GoToPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_IncreaseZoom() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_IncreaseZoom", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_IncreaseZoom_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_IncreaseZoom_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_LastPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_LastPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_LastPage_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_LastPage_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_NextPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_NextPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_NextPage_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_NextPage_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_OK() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_OK", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Open() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Open", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageRange() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageRange", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageRangeHint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageRangeHint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetup() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetup", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetup_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetup_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupInches() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupInches", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMarginsBottom() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMarginsBottom", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMarginsCaptionFormat() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMarginsCaptionFormat", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMarginsLeft() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMarginsLeft", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMarginsRight() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMarginsRight", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMarginsTop() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMarginsTop", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupMillimeters() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupMillimeters", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupOrientationCaption() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupOrientationCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupOrientationLandscape() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupOrientationLandscape", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupOrientationPortrait() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupOrientationPortrait", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupPaperCaption() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupPaperCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupPaperSize() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupPaperSize", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PageSetupWindowTitle() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PageSetupWindowTitle", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PaperKind_Custom() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PaperKind_Custom", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PaperSource() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PaperSource", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Parameters() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Parameters", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Preferences() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Preferences", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PreviousPage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PreviousPage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PreviousPage_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PreviousPage_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Print() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Print", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Print_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Print_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrintDirect() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrintDirect", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Printer() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Printer", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrinterComment() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrinterComment", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrinterLocation() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrinterLocation", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrinterQueue() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrinterQueue", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrinterStatus() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrinterStatus", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrintPreviewWindowCaption() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrintPreviewWindowCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_PrintToFile() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_PrintToFile", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Save() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Save", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling_Adjust_End_Label() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling_Adjust_End_Label", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling_Adjust_Start_Label() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling_Adjust_Start_Label", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling_ComboBoxEdit_Validation_Error() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling_ComboBoxEdit_Validation_Error", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling_Fit_End_Label() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling_Fit_End_Label", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Scaling_Fit_Start_Label() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Scaling_Fit_Start_Label", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Search() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Search", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Search_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Search_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_SearchFinished_NoMatchesFound() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_SearchFinished_NoMatchesFound", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_SomePages() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_SomePages", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_StatusBarCaption() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_StatusBarCaption", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_StopPageBuilding() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_StopPageBuilding", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Watermark() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Watermark", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Zoom() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Zoom", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_Zoom_Hint() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_Zoom_Hint", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ZoomDisplayFormat() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ZoomDisplayFormat", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ZoomToPageHeight() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ZoomToPageHeight", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ZoomToPageWidth() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ZoomToPageWidth", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ZoomToWholePage() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ZoomToWholePage", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomPrintingLocalizer_ZoomValueItemFormat() As String
            Get
                Return ResourceManager.GetString("CustomPrintingLocalizer_ZoomValueItemFormat", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DragHereAvailable() As String
            Get
                Return ResourceManager.GetString("DragHereAvailable", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportIOError() As String
            Get
                Return ResourceManager.GetString("ExportIOError", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mandant() As String
            Get
                Return ResourceManager.GetString("Mandant", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Maximum() As String
            Get
                Return ResourceManager.GetString("Maximum", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Minimum() As String
            Get
                Return ResourceManager.GetString("Minimum", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToBeg() As String
            Get
                Return ResourceManager.GetString("MoveToBeg", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToEnd() As String
            Get
                Return ResourceManager.GetString("MoveToEnd", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToLeft() As String
            Get
                Return ResourceManager.GetString("MoveToLeft", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToRight() As String
            Get
                Return ResourceManager.GetString("MoveToRight", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PageAOfB() As String
            Get
                Return ResourceManager.GetString("PageAOfB", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectString() As String
            Get
                Return ResourceManager.GetString("SelectString", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendEmail() As String
            Get
                Return ResourceManager.GetString("SendEmail", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortByColumn() As String
            Get
                Return ResourceManager.GetString("SortByColumn", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SortByRow() As String
            Get
                Return ResourceManager.GetString("SortByRow", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sum() As String
            Get
                Return ResourceManager.GetString("Sum", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToCSV() As String
            Get
                Return ResourceManager.GetString("ToCSV", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToPDF() As String
            Get
                Return ResourceManager.GetString("ToPDF", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToXLSX() As String
            Get
                Return ResourceManager.GetString("ToXLSX", _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property User() As String
            Get
                Return ResourceManager.GetString("User", _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Equivalent to ResourceManager.GetString, but can be called with the numeric identifier of the
        ''' string.  This is useful to get around the limit on the size of an identifier in Visual Basic.
        ''' </summary>
        Friend Function GetString(ByVal resourceNumber As Short) As String
            Dim resourceName As String = "str" + resourceNumber.ToString("#####", System.Globalization.CultureInfo.InvariantCulture)
            Return ResourceManager.GetString(resourceName, _resourceCulture)
        End Function

        Friend Function CustomPivotGridLocalizer_PopupMenuSortFieldByColumnFormat(ByVal arg0 As Object) As String
            Return String.Format(CustomPivotGridLocalizer_PopupMenuSortFieldByColumn, arg0)
        End Function

        Friend Function CustomPivotGridLocalizer_PopupMenuSortFieldByRowFormat(ByVal arg0 As Object) As String
            Return String.Format(CustomPivotGridLocalizer_PopupMenuSortFieldByRow, arg0)
        End Function

        Friend Function CustomPrintingLocalizer_PageSetupMarginsCaptionFormatFormat(ByVal arg0 As Object) As String
            Return String.Format(CustomPrintingLocalizer_PageSetupMarginsCaptionFormat, arg0)
        End Function

        Friend Function CustomPrintingLocalizer_ZoomDisplayFormatFormat(ByVal arg0 As Object) As String
            Return String.Format(CustomPrintingLocalizer_ZoomDisplayFormat, arg0)
        End Function

        Friend Function CustomPrintingLocalizer_ZoomValueItemFormatFormat(ByVal arg0 As Object) As String
            Return String.Format(CustomPrintingLocalizer_ZoomValueItemFormat, arg0)
        End Function

        Friend Function PageAOfBFormat(ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(PageAOfB, arg0, arg1)
        End Function

        Friend Function SortByColumnFormat(ByVal arg0 As Object) As String
            Return String.Format(SortByColumn, arg0)
        End Function

        Friend Function SortByRowFormat(ByVal arg0 As Object) As String
            Return String.Format(SortByRow, arg0)
        End Function
    End Module
End Namespace
