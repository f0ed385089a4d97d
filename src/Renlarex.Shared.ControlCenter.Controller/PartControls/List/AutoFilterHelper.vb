' Converts between list-grid column filters and DevExpress criteria operators, in both directions.
' GetAutoFilterValue reads an existing criterion back into an editor value. An In operator gives a
' list of its constant operands. On a combobox-backed column, a binary operator gives a
' one-element list. A custom Like function, optionally wrapped in Not, gives its text with
' wildcards trimmed. The CreateAutoFilterCriteria overloads build criteria the other way: a
' sequence becomes an In operator, and a clause type builds a wildcarded Like function, negated
' for NotLike.
Imports System.Collections.Generic
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpf.Grid
Imports DevExpress.Data.Filtering.Helpers
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Namespace PartControls.List
	Public Class AutoFilterHelper
		Public Shared Function GetAutoFilterValue(ByVal column As ColumnBase, ByVal op As CriteriaOperator) As Object
			' Only constant operands are kept, so property or function operands inside the In list
			' are skipped; for example, Status In ('A', 'B') yields {"A", "B"}.
			Dim inOp As InOperator = TryCast(op, InOperator)
			If inOp IsNot Nothing Then
				Dim list As New List(Of Object)()
				For Each operandItem As OperandValue In inOp.Operands.Where(Function(operand) TypeOf operand Is OperandValue).Cast(Of OperandValue)()
					list.Add(operandItem.Value)
				Next operandItem
				Return list
			End If
			' TryCast leaves Nothing when the DataContext is not a ListColumnViewModel, and
			' HasMultiSelectInFilter then returns False for it.
			Dim columnViewModel As ListColumnViewModel = TryCast(column.DataContext, ListColumnViewModel)
			Dim binOp As BinaryOperator = TryCast(op, BinaryOperator)
			' On combobox-backed columns, a single binary criterion is reported as a one-element
			' list, so the editor sees the same shape as an In filter.
			If HasMultiSelectInFilter(columnViewModel, binOp) = True Then
				Dim rightValue As OperandValue = TryCast(binOp.RightOperand, OperandValue)
				If rightValue IsNot Nothing Then
					Return New List(Of Object)(New Object() {rightValue.Value})
				End If
			End If
			' A Not wrapper is removed first, so a NotLike filter reads back the same value as a
			' Like filter.
			Dim negateOperator As UnaryOperator = TryCast(op, UnaryOperator)
			Dim funcOp As FunctionOperator
			If negateOperator IsNot Nothing AndAlso negateOperator.OperatorType = UnaryOperatorType.Not Then
				funcOp = TryCast(negateOperator.Operand, FunctionOperator)
			Else
				funcOp = TryCast(op, FunctionOperator)
			End If
			' Only a custom function with exactly three operands passes; every other shape yields
			' Nothing.
			If Object.ReferenceEquals(Nothing, funcOp) OrElse funcOp.Operands.Count <> 3 OrElse funcOp.OperatorType <> FunctionOperatorType.Custom Then
				Return Nothing
			End If
			Dim propertyOperandValue As OperandValue = TryCast(funcOp.Operands(0), OperandValue)
			' Operand 0 must hold the string "Like"; operand 2 holds the pattern.
			If Object.ReferenceEquals(propertyOperandValue, Nothing) OrElse TryCast(propertyOperandValue.Value, String) <> "Like" Then
				Return Nothing
			End If
			Dim filterValueOperand As OperandValue = TryCast(funcOp.Operands(2), OperandValue)
			If Not Object.ReferenceEquals(filterValueOperand, Nothing) Then
				' Wildcards added when the criterion was built are trimmed, so the editor shows
				' plain text.
				Return FilterHelper.TrimAnyStringWildcards(TryCast(filterValueOperand.Value, String))
			End If
			Return Nothing
		End Function
        ''' <summary>
        ''' Criteria come only from the value: a value that is not an IEnumerable(Of Object), such
        ''' as a String (an IEnumerable(Of Char)), yields Nothing.
        ''' </summary>
        Public Shared Function CreateAutoFilterCriteria(ByVal fieldName As String, ByVal condition As AutoFilterCondition, ByVal value As Object) As CriteriaOperator
            Dim criteria As CriteriaOperator = ObjectToFilterCondition(value, fieldName)
            If criteria IsNot Nothing Then
                Return criteria
            End If
            Return Nothing
        End Function
        Public Shared Function CreateAutoFilterCriteria(ByVal fieldName As String, ByVal condition As AutoFilterCondition, ByVal value As Object, ByVal clauseType As Helpers.ClauseType) As CriteriaOperator

            ' Like and NotLike call value.ToString(), so value must not be Nothing for them; other
            ' clause types yield Nothing.
            Select Case clauseType
                Case Helpers.ClauseType.Like
                    Return New FunctionOperator(Global.Renlarex.Shared.ControlCenter.Controller.Constants.FilterCustomFunctionnameLike, New CriteriaOperator() {New OperandProperty(fieldName), New OperandValue(FilterHelper.AddAnyStringWildcards(value.ToString()))})

                Case Helpers.ClauseType.NotLike
                    ' Not on a CriteriaOperator wraps it in a Not UnaryOperator, the shape that
                    ' GetAutoFilterValue unwraps.
                    Return Not New FunctionOperator(Global.Renlarex.Shared.ControlCenter.Controller.Constants.FilterCustomFunctionnameLike, New CriteriaOperator() {New OperandProperty(fieldName), New OperandValue(FilterHelper.AddAnyStringWildcards(value.ToString()))})

                Case Else
                    Return Nothing
            End Select
        End Function
		Public Shared Function CreateFilterColumn(ByVal column As ColumnBase, ByVal useDomainDataSourceRestrictions As Boolean, ByVal useWcfSource As Boolean) As GridFilterColumn
            Return New Global.Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.MyGridFilterColumn(column, useDomainDataSourceRestrictions, useWcfSource)
		End Function
        ''' <summary>
        ''' For example, Object() {"A", "B"} becomes fieldName In ('A', 'B'); an Integer() does not
        ''' cast, because covariance does not cover value types.
        ''' </summary>
        Private Shared Function ObjectToFilterCondition(ByVal value As Object, ByVal fieldName As String) As CriteriaOperator
            Dim list = TryCast(value, IEnumerable(Of Object))
            If Not list Is Nothing Then
                Return New InOperator(fieldName, CType(list, IEnumerable))
            End If
            Return Nothing
        End Function
        Private Shared Function HasMultiSelectInFilter(ByVal column As ListColumnViewModel, ByVal binOp As BinaryOperator) As Boolean
            ' The check needs a view model, at least one combobox entry and a binary operator.
            If column Is Nothing OrElse column.ComboboxEntries Is Nothing OrElse column.ComboboxEntries.Count <= 0 OrElse binOp Is Nothing Then
                Return False
            End If
            ' EditField takes precedence; DisplayField is examined only when EditField is Nothing.
            ' A field qualifies through a list or multilist data type with indexed infos, or
            ' through a data reference.
            If column.EditField IsNot Nothing Then
                If column.EditField.DataType = DataTypeDataRecord.List AndAlso Not IsNothing(column.EditField.DataTypeIndexedInfos) Then
                    Return True
                End If

                If column.EditField.DataType = DataTypeDataRecord.Multilist AndAlso Not IsNothing(column.EditField.DataTypeIndexedInfos) Then
                    Return True
                End If
                If column.EditField.DataType = DataTypeExtended.List AndAlso Not IsNothing(column.EditField.DataTypeIndexedInfos) Then
                    Return True
                End If
                If column.EditField.DataReference IsNot Nothing Then
                    Return True
                End If
            ElseIf column.DisplayField IsNot Nothing Then
                If column.DisplayField.DataType = DataTypeExtended.List AndAlso Not IsNothing(column.DisplayField.DataTypeIndexedInfos) Then
                    Return True
                End If

                If column.DisplayField.DataType = DataTypeExtended.Multilist AndAlso Not IsNothing(column.DisplayField.DataTypeIndexedInfos) Then
                    Return True
                End If
                If column.DisplayField.DataType = DataTypeExtended.List AndAlso Not IsNothing(column.DisplayField.DataTypeIndexedInfos) Then
                    Return True
                End If
                If column.DisplayField.DataReference IsNot Nothing Then
                    Return True
                End If
            End If
            Return False
        End Function

    End Class
End Namespace
