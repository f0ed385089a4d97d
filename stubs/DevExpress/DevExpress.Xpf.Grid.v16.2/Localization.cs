// Stand-in for the DevExpress 16.2 grid localizer and its string ids (only the ids the program uses);
// the localizer is the table-based XtraLocalizer<T> of this stand-in.
namespace DevExpress.Xpf.Grid
{
    /// <summary>
    /// The ids form a plain enum numbered from 0 in declaration order, and GridControlLocalizer
    /// declares nothing of its own, so every string lookup is answered by its
    /// XtraLocalizer&lt;GridControlStringId&gt; base.
    /// </summary>
    public enum GridControlStringId
    {
        AddCurrentSelectionToFilter, ColumnChooserCaption, ColumnChooserDragText,
        DefaultGroupColumnSummaryFormatStringInSameColumn_Avg,
        DefaultGroupColumnSummaryFormatStringInSameColumn_Count,
        DefaultGroupColumnSummaryFormatStringInSameColumn_Max,
        DefaultGroupColumnSummaryFormatStringInSameColumn_Min, DefaultGroupColumnSummaryFormatString_Avg,
        DefaultGroupColumnSummaryFormatString_Count, DefaultGroupColumnSummaryFormatString_Max,
        DefaultGroupColumnSummaryFormatString_Min, DefaultGroupColumnSummaryFormatString_Sum,
        DefaultGroupSummaryFormatString_Avg, DefaultGroupSummaryFormatString_Count,
        DefaultGroupSummaryFormatString_Max, DefaultGroupSummaryFormatString_Min,
        DefaultGroupSummaryFormatString_Sum, DefaultTotalSummaryFormatStringInSameColumn_Avg,
        DefaultTotalSummaryFormatStringInSameColumn_Count, DefaultTotalSummaryFormatStringInSameColumn_Max,
        DefaultTotalSummaryFormatStringInSameColumn_Min, DefaultTotalSummaryFormatString_Avg,
        DefaultTotalSummaryFormatString_Count, DefaultTotalSummaryFormatString_Max,
        DefaultTotalSummaryFormatString_Min, DefaultTotalSummaryFormatString_Sum,
        ExcelColumnFilterPopupClearFilter, ExcelColumnFilterPopupEnterValue,
        ExcelColumnFilterPopupFilterBetweenFrom, ExcelColumnFilterPopupFilterBetweenTo,
        ExcelColumnFilterPopupFilterRulesTabCaption, ExcelColumnFilterPopupSearchNullText,
        ExcelColumnFilterPopupSearchNullTextAll, ExcelColumnFilterPopupSelectDate,
        ExcelColumnFilterPopupSelectValue, ExcelColumnFilterPopupValuesTabCaption, GridGroupPanelText,
        GridNavigationMoveFirstRow, GridNavigationMoveLastRow, GridNavigationMoveNextPage,
        GridNavigationMoveNextRow, GridNavigationMovePrevPage, GridNavigationMovePrevRow,
        GridNavigationRecord, GridOutlookIntervals, GroupSummaryEditorFormCaption, MenuColumnBestFit,
        MenuColumnBestFitColumns, MenuColumnClearFilter, MenuColumnClearSorting, MenuColumnFixedLeft,
        MenuColumnFixedNone, MenuColumnFixedRight, MenuColumnFixedStyle, MenuColumnGroup,
        MenuColumnGroupInterval, MenuColumnGroupIntervalDay, MenuColumnGroupIntervalMonth,
        MenuColumnGroupIntervalNone, MenuColumnGroupIntervalSmart, MenuColumnGroupIntervalYear,
        MenuColumnGroupSummaryEditor, MenuColumnGroupSummarySortFormat, MenuColumnHideGroupPanel,
        MenuColumnHideSearchPanel, MenuColumnResetGroupSummarySort, MenuColumnShowColumnBandChooser,
        MenuColumnShowGroupPanel, MenuColumnShowSearchPanel, MenuColumnSortAscending,
        MenuColumnSortBySummaryAscending, MenuColumnSortBySummaryAverage, MenuColumnSortBySummaryCount,
        MenuColumnSortBySummaryDescending, MenuColumnSortBySummaryMax, MenuColumnSortDescending,
        MenuColumnSortGroupBySummaryMenu, MenuColumnUnGroup, MenuFooterAverage, MenuFooterCount,
        MenuFooterCustomize, MenuFooterMax, MenuFooterMin, MenuFooterRowCount, MenuFooterSum,
        MenuGroupPanelClearGrouping, MenuGroupPanelFullCollapse, MenuGroupPanelFullExpand, PopupFilterAll,
        PopupFilterBlanks, PopupFilterNonBlanks, SummaryEditorFormItemsTabCaption,
        SummaryEditorFormOrderTabCaption, TotalSummaryEditorFormCaption
    }

    public class GridControlLocalizer : DevExpress.Utils.Localization.XtraLocalizer<GridControlStringId>
    {
    }
}
