Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports DevExpress.Data.Filtering
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.Xpf.Grid

Namespace PartControls.Tree.View

	''' <summary>
	''' The auto filter row asks AutoFilterHelper first and takes the grid's own result only when
	''' the helper gives Nothing.
	''' </summary>
	Public Class TreePartListView
		Inherits TreeListView


		' DEVEXPRESS BUG HACK FIX: #B155642
		' => fix empty auto filter for date/time fields
		Protected Overrides Function GetAutoFilterValue(column As ColumnBase, op As CriteriaOperator) As Object
			' A missing criteria yields no value and never reaches the helper or the base.
			If op Is Nothing Then
				Return Nothing
			End If

			' Get filter value by existing implementation (may be broken for some value types).
			Dim existingVal = AutoFilterHelper.GetAutoFilterValue(column, op)

			If existingVal IsNot Nothing Then
				Return existingVal
			End If

			' If auto filter value is null then instead of return as is capture the default result and return it.
			Return MyBase.GetAutoFilterValue(column, op)
		End Function

		' DEVEXPRESS BUG HACK FIX: #B155642
		' => fix empty auto filter for date/time fields
		Protected Overrides Function CreateAutoFilterCriteria(fieldName As String, condition As AutoFilterCondition, value As Object) As CriteriaOperator
			Dim result = AutoFilterHelper.CreateAutoFilterCriteria(fieldName, condition, value)

			If result Is Nothing Then
				Return MyBase.CreateAutoFilterCriteria(fieldName, condition, value)
			End If

			Return result
		End Function

		''' <summary>
		''' Same rule as the overload above. Keep both in step so filtering with and without a
		''' clause type agrees.
		''' </summary>
		Protected Overrides Function CreateAutoFilterCriteria(fieldName As String, condition As AutoFilterCondition, value As Object, clauseType As ClauseType) As CriteriaOperator
			Dim result = AutoFilterHelper.CreateAutoFilterCriteria(fieldName, condition, value, clauseType)

			If result Is Nothing Then
				Return MyBase.CreateAutoFilterCriteria(fieldName, condition, value, clauseType)
			End If

			Return result
		End Function

		' DEVEXPRESS BUG HACK FIX: #B155948
		' => small werkaround
		Protected Overrides Function CreateFilterColumn(column As ColumnBase, useDomainDataSourceRestrictions As Boolean, useWcfSource As Boolean) As GridFilterColumn
			' Unlike the criteria overrides, this has no fallback to the base, so whatever the
			' helper returns, Nothing included, becomes the filter column.
			Return AutoFilterHelper.CreateFilterColumn(column, useDomainDataSourceRestrictions, useWcfSource)
		End Function

	End Class
End Namespace
