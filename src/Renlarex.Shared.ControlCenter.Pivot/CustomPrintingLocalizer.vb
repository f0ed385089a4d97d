' Supplies the captions, hints and messages shown by the DevExpress WPF print preview, page setup,
' print and export dialogs, taking them from the project's resource file instead of the library's
' built-in text. The single override first lets the base class fill its string table with its
' defaults. It then replaces the entries for the listed identifiers with My.Resources values.
' Identifiers not listed keep the base text. Each My.Resources property is read once while the
' table is built, so the language shown is the one the resources resolve to at that moment.
Imports DevExpress.Xpf.Printing

''' <summary>
''' Changes only text, not behaviour, and the library uses these strings only while an instance of
''' this class is its active printing localizer.
''' </summary>
Public Class CustomPrintingLocalizer
    Inherits PrintingLocalizer

    Protected Overrides Sub PopulateStringTable()
        ' Must stay first: it loads the library defaults for every identifier, and the AddString
        ' calls below then overwrite just the listed ones; placed after them, the defaults would
        ' replace the translations.
        MyBase.PopulateStringTable()

        ' Each line maps one library identifier to one resource property. Most resource names echo
        ' the identifier, but some lines use a differently named or shared resource (OK, Cancel,
        ' ExportDialogCaption, the Send entries and Title), so renaming or rewording a resource
        ' means checking every line that reads it.
        AddString(PrintingStringId.AllPages, My.Resources.CustomPrintingLocalizer_AllPages)
        AddString(PrintingStringId.CancelButton, My.Resources.CustomPrintingLocalizer_Cancel)
        AddString(PrintingStringId.Collate, My.Resources.CustomPrintingLocalizer_Collate)
        AddString(PrintingStringId.Copies, My.Resources.CustomPrintingLocalizer_Copies)
        AddString(PrintingStringId.CurrentPage, My.Resources.CustomPrintingLocalizer_CurrentPage)
        AddString(PrintingStringId.DecreaseZoom, My.Resources.CustomPrintingLocalizer_DecreaseZoom)
        AddString(PrintingStringId.DecreaseZoom_Hint, My.Resources.CustomPrintingLocalizer_DecreaseZoom_Hint)
        AddString(PrintingStringId.DocumentMap, My.Resources.CustomPrintingLocalizer_DocumentMap)
        AddString(PrintingStringId.ExportCsv, My.Resources.CustomPrintingLocalizer_ExportCsv)
        ' The export dialog caption reads the ExportFile resource, which SendFile below also uses,
        ' so editing that one string changes both places.
        AddString(PrintingStringId.ExportDialogCaption, My.Resources.CustomPrintingLocalizer_ExportFile)
        AddString(PrintingStringId.ExportHtm, My.Resources.CustomPrintingLocalizer_ExportHtm)
        AddString(PrintingStringId.ExportImage, My.Resources.CustomPrintingLocalizer_ExportImage)
        AddString(PrintingStringId.ExportMht, My.Resources.CustomPrintingLocalizer_ExportMht)
        AddString(PrintingStringId.ExportPdf, My.Resources.CustomPrintingLocalizer_ExportPdf)
        AddString(PrintingStringId.ExportRtf, My.Resources.CustomPrintingLocalizer_ExportRtf)
        AddString(PrintingStringId.ExportTxt, My.Resources.CustomPrintingLocalizer_ExportTxt)
        AddString(PrintingStringId.ExportXls, My.Resources.CustomPrintingLocalizer_ExportXls)
        AddString(PrintingStringId.ExportXlsx, My.Resources.CustomPrintingLocalizer_ExportXlsx)
        AddString(PrintingStringId.ExportXps, My.Resources.CustomPrintingLocalizer_ExportXps)
        AddString(PrintingStringId.FilePath, My.Resources.CustomPrintingLocalizer_FilePath)
        AddString(PrintingStringId.FirstPage, My.Resources.CustomPrintingLocalizer_FirstPage)
        AddString(PrintingStringId.FirstPage_Hint, My.Resources.CustomPrintingLocalizer_FirstPage_Hint)
        AddString(PrintingStringId.GoToPage, My.Resources.CustomPrintingLocalizer_GoToPage)
        AddString(PrintingStringId.IncreaseZoom, My.Resources.CustomPrintingLocalizer_IncreaseZoom)
        AddString(PrintingStringId.IncreaseZoom_Hint, My.Resources.CustomPrintingLocalizer_IncreaseZoom_Hint)
        AddString(PrintingStringId.LastPage, My.Resources.CustomPrintingLocalizer_LastPage)
        AddString(PrintingStringId.LastPage_Hint, My.Resources.CustomPrintingLocalizer_LastPage_Hint)
        AddString(PrintingStringId.NextPage, My.Resources.CustomPrintingLocalizer_NextPage)
        AddString(PrintingStringId.NextPage_Hint, My.Resources.CustomPrintingLocalizer_NextPage_Hint)
        AddString(PrintingStringId.OkButton, My.Resources.CustomPrintingLocalizer_OK)
        AddString(PrintingStringId.Open, My.Resources.CustomPrintingLocalizer_Open)
        AddString(PrintingStringId.PageRange, My.Resources.CustomPrintingLocalizer_PageRange)
        AddString(PrintingStringId.PageRangeHint, My.Resources.CustomPrintingLocalizer_PageRangeHint)
        AddString(PrintingStringId.PageSetup, My.Resources.CustomPrintingLocalizer_PageSetup)
        AddString(PrintingStringId.PageSetup_Hint, My.Resources.CustomPrintingLocalizer_PageSetup_Hint)
        AddString(PrintingStringId.PageSetupInches, My.Resources.CustomPrintingLocalizer_PageSetupInches)
        AddString(PrintingStringId.PageSetupMarginsBottom, My.Resources.CustomPrintingLocalizer_PageSetupMarginsBottom)
        ' Identifiers ending in Format are patterns the library fills with values, so a translated
        ' resource must keep the same placeholders as the default text, or the filled-in values
        ' will be missing or misplaced in the caption.
        AddString(PrintingStringId.PageSetupMarginsCaptionFormat, My.Resources.CustomPrintingLocalizer_PageSetupMarginsCaptionFormat)
        AddString(PrintingStringId.PageSetupMarginsLeft, My.Resources.CustomPrintingLocalizer_PageSetupMarginsLeft)
        AddString(PrintingStringId.PageSetupMarginsRight, My.Resources.CustomPrintingLocalizer_PageSetupMarginsRight)
        AddString(PrintingStringId.PageSetupMarginsTop, My.Resources.CustomPrintingLocalizer_PageSetupMarginsTop)
        AddString(PrintingStringId.PageSetupMillimeters, My.Resources.CustomPrintingLocalizer_PageSetupMillimeters)
        AddString(PrintingStringId.PageSetupOrientationCaption, My.Resources.CustomPrintingLocalizer_PageSetupOrientationCaption)
        AddString(PrintingStringId.PageSetupOrientationLandscape, My.Resources.CustomPrintingLocalizer_PageSetupOrientationLandscape)
        AddString(PrintingStringId.PageSetupOrientationPortrait, My.Resources.CustomPrintingLocalizer_PageSetupOrientationPortrait)
        AddString(PrintingStringId.PageSetupPaperCaption, My.Resources.CustomPrintingLocalizer_PageSetupPaperCaption)
        AddString(PrintingStringId.PageSetupPaperSize, My.Resources.CustomPrintingLocalizer_PageSetupPaperSize)
        AddString(PrintingStringId.PageSetupWindowTitle, My.Resources.CustomPrintingLocalizer_PageSetupWindowTitle)
        AddString(PrintingStringId.PaperKind_Custom, My.Resources.CustomPrintingLocalizer_PaperKind_Custom)
        AddString(PrintingStringId.PaperSource, My.Resources.CustomPrintingLocalizer_PaperSource)
        AddString(PrintingStringId.Parameters, My.Resources.CustomPrintingLocalizer_Parameters)
        AddString(PrintingStringId.Preferences, My.Resources.CustomPrintingLocalizer_Preferences)
        AddString(PrintingStringId.PreviousPage, My.Resources.CustomPrintingLocalizer_PreviousPage)
        AddString(PrintingStringId.PreviousPage_Hint, My.Resources.CustomPrintingLocalizer_PreviousPage_Hint)
        AddString(PrintingStringId.Print, My.Resources.CustomPrintingLocalizer_Print)
        AddString(PrintingStringId.Print_Hint, My.Resources.CustomPrintingLocalizer_Print_Hint)
        AddString(PrintingStringId.PrintDirect, My.Resources.CustomPrintingLocalizer_PrintDirect)
        AddString(PrintingStringId.Printer, My.Resources.CustomPrintingLocalizer_Printer)
        AddString(PrintingStringId.PrinterComment, My.Resources.CustomPrintingLocalizer_PrinterComment)
        AddString(PrintingStringId.PrinterLocation, My.Resources.CustomPrintingLocalizer_PrinterLocation)
        AddString(PrintingStringId.PrinterQueue, My.Resources.CustomPrintingLocalizer_PrinterQueue)
        AddString(PrintingStringId.PrinterStatus, My.Resources.CustomPrintingLocalizer_PrinterStatus)
        ' The same preview window caption resource is read again for Title further down, so both
        ' identifiers always show identical text.
        AddString(PrintingStringId.PrintPreviewWindowCaption, My.Resources.CustomPrintingLocalizer_PrintPreviewWindowCaption)
        AddString(PrintingStringId.PrintToFile, My.Resources.CustomPrintingLocalizer_PrintToFile)
        AddString(PrintingStringId.Save, My.Resources.CustomPrintingLocalizer_Save)
        AddString(PrintingStringId.Scaling, My.Resources.CustomPrintingLocalizer_Scaling)
        AddString(PrintingStringId.Scaling_Adjust_End_Label, My.Resources.CustomPrintingLocalizer_Scaling_Adjust_End_Label)
        AddString(PrintingStringId.Scaling_Adjust_Start_Label, My.Resources.CustomPrintingLocalizer_Scaling_Adjust_Start_Label)
        ' This message belongs to the scaling input in the print dialog; keep it in step with the
        ' Fit and Adjust labels above so the scaling section reads as one language.
        AddString(PrintingStringId.Scaling_ComboBoxEdit_Validation_Error, My.Resources.CustomPrintingLocalizer_Scaling_ComboBoxEdit_Validation_Error)
        AddString(PrintingStringId.Scaling_Fit_Start_Label, My.Resources.CustomPrintingLocalizer_Scaling_Fit_Start_Label)
        AddString(PrintingStringId.Scaling_Fit_End_Label, My.Resources.CustomPrintingLocalizer_Scaling_Fit_End_Label)
        AddString(PrintingStringId.Search, My.Resources.CustomPrintingLocalizer_Search)
        AddString(PrintingStringId.Search_Hint, My.Resources.CustomPrintingLocalizer_Search_Hint)
        AddString(PrintingStringId.SearchFinished_NoMatchesFound, My.Resources.CustomPrintingLocalizer_SearchFinished_NoMatchesFound)
        ' The Send identifiers reuse the matching Export resources one for one (SendCsv gets the
        ' ExportCsv text, SendXps the ExportXps text), so each format label reads the same for
        ' export and send. Give a Send entry its own resource if the two must differ.
        AddString(PrintingStringId.SendCsv, My.Resources.CustomPrintingLocalizer_ExportCsv)
        AddString(PrintingStringId.SendFile, My.Resources.CustomPrintingLocalizer_ExportFile)
        AddString(PrintingStringId.SendImage, My.Resources.CustomPrintingLocalizer_ExportImage)
        AddString(PrintingStringId.SendMht, My.Resources.CustomPrintingLocalizer_ExportMht)
        AddString(PrintingStringId.SendPdf, My.Resources.CustomPrintingLocalizer_ExportPdf)
        AddString(PrintingStringId.SendRtf, My.Resources.CustomPrintingLocalizer_ExportRtf)
        AddString(PrintingStringId.SendTxt, My.Resources.CustomPrintingLocalizer_ExportTxt)
        AddString(PrintingStringId.SendXls, My.Resources.CustomPrintingLocalizer_ExportXls)
        AddString(PrintingStringId.SendXlsx, My.Resources.CustomPrintingLocalizer_ExportXlsx)
        AddString(PrintingStringId.SendXps, My.Resources.CustomPrintingLocalizer_ExportXps)
        AddString(PrintingStringId.SomePages, My.Resources.CustomPrintingLocalizer_SomePages)
        AddString(PrintingStringId.StatusBarCaption, My.Resources.CustomPrintingLocalizer_StatusBarCaption)
        AddString(PrintingStringId.StopPageBuilding, My.Resources.CustomPrintingLocalizer_StopPageBuilding)
        ' Title shares the PrintPreviewWindowCaption resource rather than having its own, so a
        ' separate title needs a new resource and a change to this line.
        AddString(PrintingStringId.Title, My.Resources.CustomPrintingLocalizer_PrintPreviewWindowCaption)
        AddString(PrintingStringId.Watermark, My.Resources.CustomPrintingLocalizer_Watermark)
        AddString(PrintingStringId.Zoom, My.Resources.CustomPrintingLocalizer_Zoom)
        AddString(PrintingStringId.Zoom_Hint, My.Resources.CustomPrintingLocalizer_Zoom_Hint)
        ' ZoomDisplayFormat and ZoomValueItemFormat below are also patterns the library fills with
        ' a zoom value; keep their placeholders intact when translating, or the zoom box and its
        ' list items will not show the percentage.
        AddString(PrintingStringId.ZoomDisplayFormat, My.Resources.CustomPrintingLocalizer_ZoomDisplayFormat)
        AddString(PrintingStringId.ZoomToPageHeight, My.Resources.CustomPrintingLocalizer_ZoomToPageHeight)
        AddString(PrintingStringId.ZoomToPageWidth, My.Resources.CustomPrintingLocalizer_ZoomToPageWidth)
        AddString(PrintingStringId.ZoomToWholePage, My.Resources.CustomPrintingLocalizer_ZoomToWholePage)
        ' Last entry in the table. Any identifier the base class knows but this method does not
        ' list keeps the library's default text until a line for it is added here.
        AddString(PrintingStringId.ZoomValueItemFormat, My.Resources.CustomPrintingLocalizer_ZoomValueItemFormat)

    End Sub
End Class
