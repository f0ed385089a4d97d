// Stand-in for the DevExpress 16.2 localizers (DevExpress.Utils.Localization.XtraLocalizer<T> and
// the pivot grid, printing, preview and document viewer localizers with their string ids). A
// localizer holds a table from string id to text: PopulateStringTable fills it (the stand-ins
// hold no built-in texts) and AddString sets one entry; Active is the localizer in use. Each
// string id enum holds only the ids the program uses.
using System;
using System.Collections.Generic;

namespace DevExpress.Utils.Localization
{
    /// <summary>
    /// A derived class that does not override this keeps an empty table, unlike the DevExpress
    /// localizers, whose table starts out holding the built-in English text of each string id.
    /// </summary>
    public abstract class XtraLocalizer<T> where T : struct
    {
        private readonly Dictionary<T, string> _stringTable = new Dictionary<T, string>();

        protected XtraLocalizer()
        {
            PopulateStringTable();
        }

        /// <summary>The localizer the controls ask for their texts.</summary>
        public static XtraLocalizer<T> Active { get; set; }

        protected virtual void PopulateStringTable()
        {
        }

        protected virtual void AddString(T id, string str)
        {
            _stringTable[id] = str;
        }
    }
}

namespace DevExpress.XtraPivotGrid.Localization
{
    public enum PivotGridStringId
    {
        GrandTotal, Total, PopupMenuHideField, PopupMenuFieldOrder, CustomizationFormAddTo, DataFieldCaption,
        CustomizationFormHiddenFields, CustomizationFormListBoxText, PrintDesignerDataHeaders, DataHeadersCustomization,
        RowHeadersCustomization, ColumnHeadersCustomization, FilterArea, FilterHeadersCustomization,
        PopupMenuSortFieldByColumn, PopupMenuCollapse, PopupMenuExpandAll, PopupMenuCollapseAll, PopupMenuSortFieldByRow,
        PopupMenuRefreshData, PopupMenuMovetoBeginning, PopupMenuMovetoLeft, PopupMenuMovetoRight, PopupMenuMovetoEnd,
        PopupMenuRemoveAllSortByColumn, PopupMenuExpand
    }

    /// <summary>
    /// The empty body adds no texts; the DevExpress pivot grid, preview, printing and document
    /// viewer localizers supply English defaults for their ids.
    /// </summary>
    public class PivotGridLocalizer : DevExpress.Utils.Localization.XtraLocalizer<PivotGridStringId>
    {
    }
}

namespace DevExpress.XtraPrinting.Localization
{
    public enum PreviewStringId
    {
        PrinterStatus_Busy, PrinterStatus_NotAvailable, PrinterStatus_Ready
    }

    public class PreviewLocalizer : DevExpress.Utils.Localization.XtraLocalizer<PreviewStringId>
    {
    }
}

namespace DevExpress.Xpf.Printing
{
    public enum PrintingStringId
    {
        AllPages, CancelButton, Collate, Copies, CurrentPage, DecreaseZoom, DecreaseZoom_Hint, DocumentMap, ExportCsv,
        ExportDialogCaption, ExportHtm, ExportImage, ExportMht, ExportPdf, ExportRtf, ExportTxt, ExportXls, ExportXlsx,
        ExportXps, FilePath, FirstPage, FirstPage_Hint, GoToPage, IncreaseZoom, IncreaseZoom_Hint, LastPage, LastPage_Hint,
        NextPage, NextPage_Hint, OkButton, Open, PageRange, PageRangeHint, PageSetup, PageSetup_Hint, PageSetupInches,
        PageSetupMarginsBottom, PageSetupMarginsCaptionFormat, PageSetupMarginsLeft, PageSetupMarginsRight,
        PageSetupMarginsTop, PageSetupMillimeters, PageSetupOrientationCaption, PageSetupOrientationLandscape,
        PageSetupOrientationPortrait, PageSetupPaperCaption, PageSetupPaperSize, PageSetupWindowTitle, PaperKind_Custom,
        PaperSource, Parameters, Preferences, PreviousPage, PreviousPage_Hint, Print, Print_Hint, PrintDirect, Printer,
        PrinterComment, PrinterLocation, PrinterQueue, PrinterStatus, PrintPreviewWindowCaption, PrintToFile, Save,
        Scaling, Scaling_Adjust_End_Label, Scaling_Adjust_Start_Label, Scaling_ComboBoxEdit_Validation_Error,
        Scaling_Fit_Start_Label, Scaling_Fit_End_Label, Search, Search_Hint, SearchFinished_NoMatchesFound, SendCsv,
        SendFile, SendImage, SendMht, SendPdf, SendRtf, SendTxt, SendXls, SendXlsx, SendXps, SomePages, StatusBarCaption,
        StopPageBuilding, Title, Watermark, Zoom, Zoom_Hint, ZoomDisplayFormat, ZoomToPageHeight, ZoomToPageWidth,
        ZoomToWholePage, ZoomValueItemFormat
    }

    public class PrintingLocalizer : DevExpress.Utils.Localization.XtraLocalizer<PrintingStringId>
    {
    }
}

namespace DevExpress.Xpf.DocumentViewer
{
    public enum DocumentViewerStringId
    {
        FindControlSearchCaption, FindControlWholeWordsOnly, FindControlCaseSensitive, FindControlClose,
        FindControlNext, FindControlPrevious, MessageSettingsCaption
    }

    public class DocumentViewerLocalizer : DevExpress.Utils.Localization.XtraLocalizer<DocumentViewerStringId>
    {
    }
}
