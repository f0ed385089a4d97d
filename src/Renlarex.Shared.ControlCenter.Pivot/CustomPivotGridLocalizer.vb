Imports DevExpress.XtraPivotGrid.Localization

Public Class CustomPivotGridLocalizer
    Inherits PivotGridLocalizer

    ''' <summary>
    ''' Replaces the grid's totals, area and header captions and its popup menu texts with
    ''' translated resources. Ids not listed keep the built-in text.
    ''' </summary>
    Protected Overrides Sub PopulateStringTable()
        ' Must run before the AddString calls, which override entries in the table the base
        ' fills.
        MyBase.PopulateStringTable()

        ' Each id below appears only once, so the order of these calls has no effect. Each call
        ' swaps the base text for a resource string, so translations are edited in the resource
        ' file, not here.
        AddString(PivotGridStringId.GrandTotal, My.Resources.Resources.CustomPivotGridLocalizer_GrandTotal)
        AddString(PivotGridStringId.Total, My.Resources.Resources.CustomPivotGridLocalizer_Total)
        ' Resource names follow the pattern CustomPivotGridLocalizer_ plus the id name. To
        ' translate another id, add a resource with that name and one more AddString call.
        AddString(PivotGridStringId.PopupMenuHideField, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuHideField)
        AddString(PivotGridStringId.PopupMenuFieldOrder, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuFieldOrder)
        ' This same resource also captions the summary-type submenu that HeaderMenuHelper
        ' adds, so changing the text changes both places.
        AddString(PivotGridStringId.CustomizationFormAddTo, My.Resources.Resources.CustomPivotGridLocalizer_CustomizationFormAddTo)
        AddString(PivotGridStringId.DataFieldCaption, My.Resources.Resources.CustomPivotGridLocalizer_DataFieldCaption)
        ' These two ids cover the texts of the field customization form.
        AddString(PivotGridStringId.CustomizationFormHiddenFields, My.Resources.Resources.CustomPivotGridLocalizer_CustomizationFormHiddenFields)
        AddString(PivotGridStringId.CustomizationFormListBoxText, My.Resources.Resources.CustomPivotGridLocalizer_CustomizationFormListBoxText)
        AddString(PivotGridStringId.PrintDesignerDataHeaders, My.Resources.Resources.CustomPivotGridLocalizer_PrintDesignerDataHeaders)
        ' The data, row, column and filter header ids are set together, so their captions stay
        ' consistent across the grid's areas.
        AddString(PivotGridStringId.DataHeadersCustomization, My.Resources.Resources.CustomPivotGridLocalizer_DataHeadersCustomization)
        AddString(PivotGridStringId.RowHeadersCustomization, My.Resources.Resources.CustomPivotGridLocalizer_RowHeadersCustomization)
        AddString(PivotGridStringId.ColumnHeadersCustomization, My.Resources.Resources.CustomPivotGridLocalizer_ColumnHeadersCustomization)
        AddString(PivotGridStringId.FilterArea, My.Resources.Resources.CustomPivotGridLocalizer_FilterArea)
        AddString(PivotGridStringId.FilterHeadersCustomization, My.Resources.Resources.CustomPivotGridLocalizer_FilterHeadersCustomization)
        ' From here on, every id is a popup menu command such as sorting, expanding, collapsing,
        ' refreshing or moving a field.
        AddString(PivotGridStringId.PopupMenuSortFieldByColumn, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuSortFieldByColumn)
        AddString(PivotGridStringId.PopupMenuCollapse, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuCollapse)
        AddString(PivotGridStringId.PopupMenuExpandAll, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuExpandAll)
        AddString(PivotGridStringId.PopupMenuCollapseAll, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuCollapseAll)
        AddString(PivotGridStringId.PopupMenuSortFieldByRow, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuSortFieldByRow)
        AddString(PivotGridStringId.PopupMenuRefreshData, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuRefreshData)
        ' Each of the four move commands needs its own resource entry, even though they only
        ' differ in direction.
        AddString(PivotGridStringId.PopupMenuMovetoBeginning, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuMovetoBeginning)
        AddString(PivotGridStringId.PopupMenuMovetoLeft, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuMovetoLeft)
        AddString(PivotGridStringId.PopupMenuMovetoRight, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuMovetoRight)
        AddString(PivotGridStringId.PopupMenuMovetoEnd, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuMovetoEnd)
        AddString(PivotGridStringId.PopupMenuRemoveAllSortByColumn, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuRemoveAllSortByColumn)
        AddString(PivotGridStringId.PopupMenuExpand, My.Resources.Resources.CustomPivotGridLocalizer_PopupMenuExpand)

    End Sub

End Class
