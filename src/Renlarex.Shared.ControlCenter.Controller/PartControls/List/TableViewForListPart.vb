' Grid table view for the list part that routes auto filter handling through AutoFilterHelper. For
' the filter value and both criteria builders, the helper is asked first and the base TableView
' behavior is used only when the helper returns Nothing. Filter columns always come from the
' helper.
Imports DevExpress.Xpf.Grid

Namespace PartControls.List
    Public Class TableViewForListPart
        Inherits TableView
        Public Sub New()

        End Sub

        Protected Overrides Function GetAutoFilterValue(ByVal column As ColumnBase, ByVal op As DevExpress.Data.Filtering.CriteriaOperator) As Object
            ' A missing criteria operator means there is no filter value, so neither the helper
            ' nor the base is consulted.
            If op Is Nothing Then Return Nothing


            Dim ret As Object = AutoFilterHelper.GetAutoFilterValue(column, op)
            If ret Is Nothing Then ret = MyBase.GetAutoFilterValue(column, op)
            Return ret
        End Function

        Protected Overrides Function CreateAutoFilterCriteria(ByVal fieldName As String, ByVal condition As AutoFilterCondition, ByVal value As System.Object) As DevExpress.Data.Filtering.CriteriaOperator
            ' Both overloads use the same order, helper first and then base, so helper rules for a
            ' field take precedence over the grid's defaults.
            Dim ret As DevExpress.Data.Filtering.CriteriaOperator = AutoFilterHelper.CreateAutoFilterCriteria(fieldName, condition, value)
            If ret Is Nothing Then ret = MyBase.CreateAutoFilterCriteria(fieldName, condition, value)
            Return ret
        End Function

        Protected Overrides Function CreateAutoFilterCriteria(ByVal fieldName As String, ByVal condition As AutoFilterCondition, ByVal value As System.Object, ByVal clauseType As DevExpress.Data.Filtering.Helpers.ClauseType) As DevExpress.Data.Filtering.CriteriaOperator
            Dim ret As DevExpress.Data.Filtering.CriteriaOperator = AutoFilterHelper.CreateAutoFilterCriteria(fieldName, condition, value, clauseType)
            If ret Is Nothing Then ret = MyBase.CreateAutoFilterCriteria(fieldName, condition, value, clauseType)
            Return ret
        End Function

        ''' <summary>
        ''' There is no fallback to the base here: whatever the helper returns, including Nothing,
        ''' is used.
        ''' </summary>
        Protected Overrides Function CreateFilterColumn(ByVal column As ColumnBase, ByVal useDomainDataSourceRestrictions As Boolean, ByVal useWcfSource As Boolean) As GridFilterColumn
            Return AutoFilterHelper.CreateFilterColumn(column, useDomainDataSourceRestrictions, useWcfSource)
        End Function
    End Class
End Namespace
