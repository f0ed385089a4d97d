' Supplies the text of the DevExpress WPF grid's menus, navigation buttons, column chooser, group
' panel, filter popups, summary formats and summary editor forms from the project's string
' resources. The single override first lets the base localizer build its full default table, then
' replaces the chosen entries one by one. Each `AddString` call pairs a `GridControlStringId` with
' a `My.Resources` property. Each text is read through `My.Resources` when the table is built, so
' the UI culture in effect at that moment decides the language. Ids not listed here keep the
' library's default text.
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Grid.Native

Namespace [Shared].Localizer
    ''' <summary>
    ''' Subclass of the grid's localizer whose only change is the string table; every other lookup
    ''' behaviour comes from `GridControlLocalizer`.
    ''' </summary>
    Public Class CustomGridControlLocalizer
        Inherits GridControlLocalizer
        ''' <summary>
        ''' Builds the id-to-text table the grid reads its captions from. Adding a caption means one
        ''' more `AddString` line with a matching resource entry. The resource must exist in the
        ''' default resource file, or the `My.Resources` property it is read through will not exist.
        ''' </summary>
        Protected Overrides Sub PopulateStringTable()
            ' The base call must stay first: it fills the table with every built-in default, and
            ' the later `AddString` calls then overwrite only the listed ids. Moving it below them
            ' would let the defaults replace the custom text.
            MyBase.PopulateStringTable()


            ' Column header context menu sort commands; these resource keys use the
            ' `CustomGridControlLocalizer_` prefix, while most later ones use
            ' `GridControlStringId_`, so a new entry must match the key actually present in the
            ' resources.
            Me.AddString(GridControlStringId.MenuColumnClearSorting, My.Resources.CustomGridControlLocalizer_GridMenuColumnClearSorting)
            Me.AddString(GridControlStringId.MenuColumnSortAscending, My.Resources.CustomGridControlLocalizer_GridMenuColumnSortAscending)
            Me.AddString(GridControlStringId.MenuColumnSortDescending, My.Resources.CustomGridControlLocalizer_GridMenuColumnSortDescending)

            ' Captions of the row navigation commands (first, last, previous, next, page up and
            ' page down), plus the record label shown with them.
            Me.AddString(GridControlStringId.GridNavigationMoveFirstRow, My.Resources.CustomGridControlLocalizer_GridNavigationMoveFirstRow)
            Me.AddString(GridControlStringId.GridNavigationMoveLastRow, My.Resources.CustomGridControlLocalizer_GridNavigationMoveLastRow)
            Me.AddString(GridControlStringId.GridNavigationMovePrevRow, My.Resources.CustomGridControlLocalizer_GridNavigationMovePrevRow)
            Me.AddString(GridControlStringId.GridNavigationMoveNextRow, My.Resources.CustomGridControlLocalizer_GridNavigationMoveNextRow)
            Me.AddString(GridControlStringId.GridNavigationMovePrevPage, My.Resources.CustomGridControlLocalizer_GridNavigationMovePrevPage)
            Me.AddString(GridControlStringId.GridNavigationMoveNextPage, My.Resources.CustomGridControlLocalizer_GridNavigationMoveNextPage)
            Me.AddString(GridControlStringId.GridNavigationRecord, My.Resources.CustomGridControlLocalizer_GridNavigationRecord)


            ' Title of the column chooser window.
            Me.AddString(GridControlStringId.ColumnChooserCaption, My.Resources.CustomGridControlLocalizer_ColumnChooserCaption)


            ' Placeholder text shown in the empty group panel.
            Me.AddString(GridControlStringId.GridGroupPanelText, My.Resources.CustomGridControlLocalizer_GridGroupPanelText)


            ' Group-related column menu commands and group panel menu commands (expand all,
            ' collapse all, clear grouping), plus the group summary editor entry.
            Me.AddString(GridControlStringId.MenuColumnGroup, My.Resources.CustomGridControlLocalizer_MenuColumnGroup)
            Me.AddString(GridControlStringId.MenuColumnHideGroupPanel, My.Resources.CustomGridControlLocalizer_MenuColumnHideGroupPanel)
            Me.AddString(GridControlStringId.MenuColumnShowColumnBandChooser, My.Resources.CustomGridControlLocalizer_MenuColumnShowColumnBandChooser)
            Me.AddString(GridControlStringId.MenuGroupPanelFullExpand, My.Resources.CustomGridControlLocalizer_MenuGroupPanelFullExpand)
            Me.AddString(GridControlStringId.MenuGroupPanelFullCollapse, My.Resources.CustomGridControlLocalizer_MenuGroupPanelFullCollapse)
            Me.AddString(GridControlStringId.MenuGroupPanelClearGrouping, My.Resources.CustomGridControlLocalizer_MenuGroupPanelClearGrouping)
            Me.AddString(GridControlStringId.MenuColumnUnGroup, My.Resources.CustomGridControlLocalizer_MenuColumnUnGroup)
            Me.AddString(GridControlStringId.MenuColumnGroupSummaryEditor, My.Resources.CustomGridControlLocalizer_MenuColumnGroupSummaryEditor)
            ' From here on the resource keys switch to the `GridControlStringId_` prefix even
            ' where the id belongs to the same menu group as the lines above.
            Me.AddString(GridControlStringId.MenuColumnShowGroupPanel, My.Resources.GridControlStringId_MenuColumnShowGroupPanel)


            ' Captions of the group interval submenu offered for grouping by a date column: day,
            ' month, year, none and smart.
            Me.AddString(GridControlStringId.MenuColumnGroupInterval, My.Resources.GridControlStringId_MenuColumnGroupInterval)
            Me.AddString(GridControlStringId.MenuColumnGroupIntervalDay, My.Resources.GridControlStringId_MenuColumnGroupIntervalDay)
            Me.AddString(GridControlStringId.MenuColumnGroupIntervalMonth, My.Resources.GridControlStringId_MenuColumnGroupIntervalMonth)
            Me.AddString(GridControlStringId.MenuColumnGroupIntervalYear, My.Resources.GridControlStringId_MenuColumnGroupIntervalYear)
            Me.AddString(GridControlStringId.MenuColumnGroupIntervalNone, My.Resources.GridControlStringId_MenuColumnGroupIntervalNone)
            Me.AddString(GridControlStringId.MenuColumnGroupIntervalSmart, My.Resources.GridControlStringId_MenuColumnGroupIntervalSmart)

            ' A single resource string is stored for this id. Its layout must stay as the grid
            ' expects for the default text, since the grid reads it as one value rather than as
            ' separate entries.
            Me.AddString(GridControlStringId.GridOutlookIntervals, My.Resources.GridControlStringId_GridOutlookIntervals)



            ' Best-fit commands for one column and for all columns.
            Me.AddString(GridControlStringId.MenuColumnBestFit, My.Resources.GridControlStringId_MenuColumnBestFit)
            Me.AddString(GridControlStringId.MenuColumnBestFitColumns, My.Resources.GridControlStringId_MenuColumnBestFitColumns)

            ' The fixed-column submenu caption and its left, none and right choices.
            Me.AddString(GridControlStringId.MenuColumnFixedStyle, My.Resources.GridControlStringId_MenuColumnFixedStyle)
            Me.AddString(GridControlStringId.MenuColumnFixedLeft, My.Resources.GridControlStringId_MenuColumnFixedLeft)
            Me.AddString(GridControlStringId.MenuColumnFixedNone, My.Resources.GridControlStringId_MenuColumnFixedNone)
            Me.AddString(GridControlStringId.MenuColumnFixedRight, My.Resources.GridControlStringId_MenuColumnFixedRight)

            ' Show and hide commands for the search panel, a pair shown one at a time depending on
            ' the panel's state.
            Me.AddString(GridControlStringId.MenuColumnShowSearchPanel, My.Resources.GridControlStringId_MenuColumnShowSearchPanel)
            Me.AddString(GridControlStringId.MenuColumnHideSearchPanel, My.Resources.GridControlStringId_MenuColumnHideSearchPanel)


            ' Clear-filter command of the column menu.
            Me.AddString(GridControlStringId.MenuColumnClearFilter, My.Resources.GridControlStringId_MenuColumnClearFilter)


            ' Sort-groups-by-summary submenu. The format id on the next line is a format string,
            ' so its translation must keep the same placeholders as the built-in default or the
            ' filled-in menu text will be wrong.
            Me.AddString(GridControlStringId.MenuColumnSortGroupBySummaryMenu, My.Resources.GridControlStringId_MenuColumnSortGroupBySummaryMenu)
            Me.AddString(GridControlStringId.MenuColumnGroupSummarySortFormat, My.Resources.GridControlStringId_MenuColumnGroupSummarySortFormat)
            Me.AddString(GridControlStringId.MenuColumnSortBySummaryAscending, My.Resources.GridControlStringId_MenuColumnSortBySummaryAscending)
            Me.AddString(GridControlStringId.MenuColumnSortBySummaryDescending, My.Resources.GridControlStringId_MenuColumnSortBySummaryDescending)
            Me.AddString(GridControlStringId.MenuColumnSortBySummaryAverage, My.Resources.GridControlStringId_MenuColumnSortBySummaryAverage)
            Me.AddString(GridControlStringId.MenuColumnSortBySummaryMax, My.Resources.GridControlStringId_MenuColumnSortBySummaryMax)
            Me.AddString(GridControlStringId.MenuColumnSortBySummaryCount, My.Resources.GridControlStringId_MenuColumnSortBySummaryCount)

            ' Command that removes any sort-by-summary applied to groups.
            Me.AddString(GridControlStringId.MenuColumnResetGroupSummarySort, My.Resources.GridControlStringId_MenuColumnResetGroupSummarySort)

            ' excel filter popup
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupFilterRulesTabCaption, My.Resources.GridControlStringId_ExcelColumnFilterPopupFilterRulesTabCaption)
            ' Tab captions, search box prompts, range bounds and value pickers of the Excel-style
            ' column filter popup.
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupValuesTabCaption, My.Resources.GridControlStringId_ExcelColumnFilterPopupValuesTabCaption)
            ' Null text is the prompt shown while the search box is empty; the `All` variant is a
            ' second prompt id for the same box.
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupSearchNullText, My.Resources.GridControlStringId_ExcelColumnFilterPopupSearchNullText)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupSearchNullTextAll, My.Resources.GridControlStringId_ExcelColumnFilterPopupSearchNullTextAll)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupClearFilter, My.Resources.GridControlStringId_ExcelColumnFilterPopupClearFilter)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupEnterValue, My.Resources.GridControlStringId_ExcelColumnFilterPopupEnterValue)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupFilterBetweenFrom, My.Resources.GridControlStringId_ExcelColumnFilterPopupFilterBetweenFrom)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupFilterBetweenTo, My.Resources.GridControlStringId_ExcelColumnFilterPopupFilterBetweenTo)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupSelectDate, My.Resources.GridControlStringId_ExcelColumnFilterPopupSelectDate)
            Me.AddString(GridControlStringId.ExcelColumnFilterPopupSelectValue, My.Resources.GridControlStringId_ExcelColumnFilterPopupSelectValue)
            ' Command that adds the current selection to an existing filter.
            Me.AddString(GridControlStringId.AddCurrentSelectionToFilter, My.Resources.GridControlStringId_AddCurrentSelectionToFilter)

            ' The all, blanks and non-blanks entries listed in the filter popup's value list.
            Me.AddString(GridControlStringId.PopupFilterAll, My.Resources.GridControlStringId_PopupFilterAll)
            Me.AddString(GridControlStringId.PopupFilterBlanks, My.Resources.GridControlStringId_PopupFilterBlanks)
            Me.AddString(GridControlStringId.PopupFilterNonBlanks, My.Resources.GridControlStringId_PopupFilterNonBlanks)


            ' Summaries formats

            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatStringInSameColumn_Min, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Min)
            ' Formats used when a group summary is shown inside its own column; only min, max,
            ' count and average are replaced here, so any other aggregate keeps the base text.
            ' Every summary format in this section is a format string whose placeholders must
            ' match the default.
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatStringInSameColumn_Max, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Max)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatStringInSameColumn_Count, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Count)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatStringInSameColumn_Avg, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatStringInSameColumn_Avg)

            ' Same four aggregates for a total summary shown in its own column footer.
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatStringInSameColumn_Min, My.Resources.GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Min)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatStringInSameColumn_Max, My.Resources.GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Max)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatStringInSameColumn_Count, My.Resources.GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Count)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatStringInSameColumn_Avg, My.Resources.GridControlStringId_DefaultTotalSummaryFormatStringInSameColumn_Avg)


            ' Group row summary formats, the first set here that also replaces the sum format.
            Me.AddString(GridControlStringId.DefaultGroupSummaryFormatString_Min, My.Resources.GridControlStringId_DefaultGroupSummaryFormatString_Min)
            Me.AddString(GridControlStringId.DefaultGroupSummaryFormatString_Max, My.Resources.GridControlStringId_DefaultGroupSummaryFormatString_Max)
            Me.AddString(GridControlStringId.DefaultGroupSummaryFormatString_Count, My.Resources.GridControlStringId_DefaultGroupSummaryFormatString_Count)
            Me.AddString(GridControlStringId.DefaultGroupSummaryFormatString_Avg, My.Resources.GridControlStringId_DefaultGroupSummaryFormatString_Avg)
            Me.AddString(GridControlStringId.DefaultGroupSummaryFormatString_Sum, My.Resources.GridControlStringId_DefaultGroupSummaryFormatString_Sum)


            ' Group column summary formats, again covering all five aggregates including sum.
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatString_Min, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatString_Min)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatString_Max, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatString_Max)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatString_Count, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatString_Count)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatString_Avg, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatString_Avg)
            Me.AddString(GridControlStringId.DefaultGroupColumnSummaryFormatString_Sum, My.Resources.GridControlStringId_DefaultGroupColumnSummaryFormatString_Sum)


            ' Total summary formats for all five aggregates.
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatString_Min, My.Resources.GridControlStringId_DefaultTotalSummaryFormatString_Min)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatString_Max, My.Resources.GridControlStringId_DefaultTotalSummaryFormatString_Max)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatString_Count, My.Resources.GridControlStringId_DefaultTotalSummaryFormatString_Count)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatString_Avg, My.Resources.GridControlStringId_DefaultTotalSummaryFormatString_Avg)
            Me.AddString(GridControlStringId.DefaultTotalSummaryFormatString_Sum, My.Resources.GridControlStringId_DefaultTotalSummaryFormatString_Sum)


            'TotalSummary Footer context menu
            Me.AddString(GridControlStringId.MenuFooterMin, My.Resources.GridControlStringId_MenuFooterMin)
            ' Aggregate choices of the footer menu, the customize entry that opens the total
            ' summary editor, and the row count item.
            Me.AddString(GridControlStringId.MenuFooterMax, My.Resources.GridControlStringId_MenuFooterMax)
            Me.AddString(GridControlStringId.MenuFooterAverage, My.Resources.GridControlStringId_MenuFooterAverage)
            Me.AddString(GridControlStringId.MenuFooterCount, My.Resources.GridControlStringId_MenuFooterCount)
            Me.AddString(GridControlStringId.MenuFooterSum, My.Resources.GridControlStringId_MenuFooterSum)
            Me.AddString(GridControlStringId.MenuFooterCustomize, My.Resources.GridControlStringId_MenuFooterCustomize)
            Me.AddString(GridControlStringId.MenuFooterRowCount, My.Resources.GridControlStringId_MenuFooterRowCount)

            '' TotalSummaryEditorForm
            Me.AddString(GridControlStringId.TotalSummaryEditorFormCaption, My.Resources.GridControlStringId_TotalSummaryEditorFormCaption)
            ' Items and order tab captions; they are set once and used by both the total and the
            ' group summary editor forms.
            Me.AddString(GridControlStringId.SummaryEditorFormItemsTabCaption, My.Resources.GridControlStringId_SummaryEditorFormItemsTabCaption)
            Me.AddString(GridControlStringId.SummaryEditorFormOrderTabCaption, My.Resources.GridControlStringId_SummaryEditorFormOrderTabCaption)


            '' GroupSummaryEditorForm
            Me.AddString(GridControlStringId.GroupSummaryEditorFormCaption, My.Resources.GridControlStringId_GroupSummaryEditorFormCaption)

            ' Hint text shown in the column chooser about dragging columns. It is added last, but
            ' order among these calls does not matter because each writes a different id.
            Me.AddString(GridControlStringId.ColumnChooserDragText, My.Resources.GridControlStringId_ColumnChooserDragText)

        End Sub
    End Class
End Namespace
