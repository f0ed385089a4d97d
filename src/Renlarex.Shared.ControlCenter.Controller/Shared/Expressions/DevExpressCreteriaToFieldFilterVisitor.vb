Imports DevExpress.Data.Filtering
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Expressions
    ''' <summary>
    ''' Turns the grid's filter criteria back into the part's field filters, the reverse of
    ''' FilterHelper.GetDevExpressCriteriaFromFieldFilter. Values are stored in invariant form.
    ''' </summary>
    Friend Class DevExpressCreteriaToFieldFilterVisitor
        Implements IClientCriteriaVisitor(Of IFieldFilterVisitorResult)

        ''' <summary>
        ''' An And group gives one filter per condition, nested groups flattened. Any node this
        ''' visitor does not handle throws NotImplementedException, so the whole criteria is rejected.
        ''' </summary>
        Public Shared Function Process(op As CriteriaOperator) As List(Of FieldFilter)
            ' Accept dispatches to the Visit overload for the root node, so the root alone decides
            ' the shape. A single comparison at the root gives one FilterResult, and an And group
            ' gives a FilterGroupResult.
            Dim result = op.Accept(Of IFieldFilterVisitorResult)(New DevExpressCreteriaToFieldFilterVisitor())
            Select Case result.ResultType
                Case FieldFilterVisitorResultType.FilterResult
                    Return New List(Of FieldFilter) From {DirectCast(result, FilterResult).Filter}
                Case FieldFilterVisitorResultType.FilterGroupResult
                    Return DirectCast(result, FilterGroupResult).Filters
                Case Else
                    ' A bare property or value at the root gives a NameResult or ValueResult and
                    ' ends here.
                    Throw New NotImplementedException($"FieldFilterVisitorResultType: {result.ResultType}")
            End Select
        End Function

        ''' <summary>
        ''' Intermediate result for an OperandProperty, read only by NewFilter to fill FieldName.
        ''' </summary>
        Private Class NameResult : Implements IFieldFilterVisitorResult
            Public Name As String
            Public ReadOnly Property ResultType As FieldFilterVisitorResultType Implements IFieldFilterVisitorResult.ResultType
                Get
                    Return FieldFilterVisitorResultType.NameResult
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Carries the raw operand value. Callers format it with
        ''' FilterHelper.GetFormatedFieldFilterValue before storing it.
        ''' </summary>
        Private Class ValueResult : Implements IFieldFilterVisitorResult
            Public Value As Object
            Public ReadOnly Property ResultType As FieldFilterVisitorResultType Implements IFieldFilterVisitorResult.ResultType
                Get
                    Return FieldFilterVisitorResultType.ValueResult
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The unary and group visits change the FilterType of Filter in place after the inner
        ''' visit has built it.
        ''' </summary>
        Private Class FilterResult : Implements IFieldFilterVisitorResult
            Public Filter As FieldFilter
            Public ReadOnly Property ResultType As FieldFilterVisitorResultType Implements IFieldFilterVisitorResult.ResultType
                Get
                    Return FieldFilterVisitorResultType.FilterResult
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Created empty so the group visit can add to it at once. Nested And groups are merged
        ''' into this one flat list.
        ''' </summary>
        Private Class FilterGroupResult : Implements IFieldFilterVisitorResult
            Public Filters As New List(Of FieldFilter)
            Public ReadOnly Property ResultType As FieldFilterVisitorResultType Implements IFieldFilterVisitorResult.ResultType
                Get
                    Return FieldFilterVisitorResultType.FilterGroupResult
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The field operand must be a property and the value operand (if any) a value, or the
        ''' cast fails.
        ''' </summary>
        Private Function NewFilter(field As CriteriaOperator, filterKind As FilterType, value As CriteriaOperator) As FilterResult
            Dim filter = New FieldFilter()
            filter.FieldName = DirectCast(field.Accept(Me), NameResult).Name
            filter.FilterType = filterKind
            ' Without a value operand, as for IsNull, FilterValue1 keeps whatever FieldFilter
            ' starts with.
            If value IsNot Nothing Then filter.FilterValue1 = FilterHelper.GetFormatedFieldFilterValue(DirectCast(value.Accept(Me), ValueResult).Value)
            Return New FilterResult With {.Filter = filter}
        End Function

        Private Function Visit(theOperand As OperandProperty) As IFieldFilterVisitorResult Implements IClientCriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Return New NameResult With {.Name = theOperand.PropertyName}
        End Function

        Private Function Visit(theOperand As OperandValue) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Return New ValueResult With {.Value = theOperand.Value}
        End Function

        Private Function Visit(theOperator As BinaryOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Dim filterKind As FilterType
            ' The left operand is taken as the field and the right as the value. Example: [Price]
            ' > 10 gives FieldName "Price", GreaterThan and the formatted 10. A reversed 10 <
            ' [Price] fails the NameResult cast on its left side.
            Select Case theOperator.OperatorType
                Case BinaryOperatorType.Equal : filterKind = FilterType.Equal
                Case BinaryOperatorType.NotEqual : filterKind = FilterType.NotEquals
                Case BinaryOperatorType.Greater : filterKind = FilterType.GreaterThan
                Case BinaryOperatorType.GreaterOrEqual : filterKind = FilterType.GreaterOrEqualThan
                Case BinaryOperatorType.Less : filterKind = FilterType.SmallerThan
                Case BinaryOperatorType.LessOrEqual : filterKind = FilterType.SmallerOrEqualThan
                Case Else
                    Throw New NotImplementedException($"BinaryOperatorType: {theOperator.OperatorType}")
            End Select
            Return NewFilter(theOperator.LeftOperand, filterKind, theOperator.RightOperand)
        End Function

        ''' <summary>
        ''' A custom function carries its name as Operands(0), so its field and pattern sit one
        ''' place further on; the pattern keeps its wildcards.
        ''' </summary>
        Private Function Visit(theOperator As FunctionOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Dim operands = theOperator.Operands
            Select Case theOperator.OperatorType
                Case FunctionOperatorType.Contains
                    ' On its own, Contains becomes Like. The Not visit turns a negated Contains
                    ' into FilterType.Contains.
                    Return NewFilter(operands(0), FilterType.Like, operands(1))
                Case FunctionOperatorType.StartsWith
                    Return NewFilter(operands(0), FilterType.LikeStartsWith, operands(1))
                Case FunctionOperatorType.EndsWith
                    Return NewFilter(operands(0), FilterType.LikeEndsWith, operands(1))
                Case FunctionOperatorType.IsNullOrEmpty
                    ' IsNullOrEmpty usually has only the field operand. A second operand, if
                    ' present, is stored as the value. Without Not this is ItemChecked; under Not
                    ' it becomes ItemUnchecked.
                    Return NewFilter(operands(0), FilterType.ItemChecked, If(operands.Count > 1, operands(1), Nothing))
                Case FunctionOperatorType.Custom
                    ' The first operand must be an OperandValue holding the function name. A
                    ' custom function with any other name falls through to the throw below.
                    If Equals(CType(operands(0), OperandValue).Value, Constants.FilterCustomFunctionnameLike) Then
                        Return NewFilter(operands(1), FilterType.ContainsMatchStart, operands(2))
                    End If
            End Select
            Throw New NotImplementedException($"FunctionOperatorType: {theOperator.OperatorType}")
        End Function

        ''' <summary>
        ''' Not is taken only around the functions FilterHelper negates (Contains, IsNullOrEmpty and
        ''' the custom Like) and around IsNull.
        ''' </summary>
        Private Function Visit(theOperator As UnaryOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            ' IsNull is handled before its operand is visited. The operand is a property and gives
            ' a NameResult, which would fail the FilterResult cast that follows.
            If theOperator.OperatorType = UnaryOperatorType.IsNull Then Return NewFilter(theOperator.Operand, FilterType.IsNull, Nothing)

            ' The operand is visited first, so an unsupported inner node throws from there. An
            ' inner node that does not give a FilterResult, such as a group, fails this cast.
            Dim result = DirectCast(theOperator.Operand.Accept(Me), FilterResult)
            Dim functionOperator = TryCast(theOperator.Operand, FunctionOperator)
            Dim unaryOperator = TryCast(theOperator.Operand, UnaryOperator)
            If functionOperator IsNot Nothing AndAlso functionOperator.OperatorType = FunctionOperatorType.Contains Then
                result.Filter.FilterType = FilterType.Contains
            ElseIf functionOperator IsNot Nothing AndAlso functionOperator.OperatorType = FunctionOperatorType.IsNullOrEmpty Then
                result.Filter.FilterType = FilterType.ItemUnchecked
            ElseIf functionOperator IsNot Nothing AndAlso functionOperator.OperatorType = FunctionOperatorType.Custom Then
                ' Only the custom Like can reach this branch. Any other custom name already threw
                ' while the operand was visited.
                result.Filter.FilterType = FilterType.ContainsMatchEnd
            ElseIf unaryOperator IsNot Nothing AndAlso unaryOperator.OperatorType = UnaryOperatorType.IsNull Then
                ' Not(IsNull(x)): the inner visit has already built an IsNull filter, and it is
                ' retyped here.
                result.Filter.FilterType = FilterType.IsNotNull
            Else
                ' Example: Not([A] = 1). The inner comparison is built without error, but its
                ' negation is rejected here.
                Throw New NotImplementedException($"UnaryOperatorType: {theOperator.OperatorType}")
            End If
            Return result
        End Function

        ''' <summary>
        ''' The values are joined with ";", the form FilterHelper splits again.
        ''' </summary>
        Private Function Visit(theOperator As InOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            ' The value is passed as Nothing because FilterValue1 is built from all the list
            ' operands just below.
            Dim result = NewFilter(theOperator.LeftOperand, FilterType.In, Nothing)
            ' Each operand must be a value and is formatted like a single filter value. Example:
            ' values a, b, c give "a;b;c".
            result.Filter.FilterValue1 = String.Join(";", theOperator.Operands.Select(Function(op) FilterHelper.GetFormatedFieldFilterValue(DirectCast(op.Accept(Me), ValueResult).Value)))
            Return result
        End Function

        Private Function Visit(theOperator As BetweenOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            ' The begin value goes to FilterValue1 through NewFilter, and the end value goes to
            ' FilterValue2 below.
            Dim result = NewFilter(theOperator.TestExpression, FilterType.Interval, theOperator.BeginExpression)
            result.Filter.FilterValue2 = FilterHelper.GetFormatedFieldFilterValue(DirectCast(theOperator.EndExpression.Accept(Me), ValueResult).Value)
            Return result
        End Function

        ''' <summary>
        ''' An And group collects the filters of its operands. An Or group is taken only where all
        ''' its operands are equal-filters on one field: that is the In filter of those values.
        ''' </summary>
        Private Function Visit(theOperator As GroupOperator) As IFieldFilterVisitorResult Implements ICriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Dim group = New FilterGroupResult()
            ' Every operand is visited before the group type is checked. An unsupported child
            ' therefore throws from its own visit, even inside an Or.
            For Each obj As CriteriaOperator In theOperator.Operands
                Dim result = obj.Accept(Me)
                ' A nested And yields a list, which is spliced in. Every other child must give a
                ' single FilterResult, or the cast fails.
                If result.ResultType = FieldFilterVisitorResultType.FilterGroupResult Then
                    group.Filters.AddRange(DirectCast(result, FilterGroupResult).Filters)
                Else
                    group.Filters.Add(DirectCast(result, FilterResult).Filter)
                End If
            Next
            ' An And group is returned even with one operand. Process then hands back its list.
            If theOperator.OperatorType = GroupOperatorType.And Then Return group

            Dim first = group.Filters.FirstOrDefault()
            ' The check runs on the flattened list. Example: [A] = 1 Or [A] = 2 passes, while [A]
            ' = 1 Or [B] = 2, an Or with any non-Equal filter, or an empty Or throws.
            If theOperator.OperatorType <> GroupOperatorType.Or OrElse first Is Nothing OrElse
               group.Filters.Any(Function(f) f.FilterType <> FilterType.Equal OrElse f.FieldName <> first.FieldName) Then
                Throw New NotImplementedException("GroupOperator")
            End If
            ' The first filter object is reused as the In filter. Its FilterValue1 is already
            ' formatted, so the join below does not format the values again.
            first.FilterType = FilterType.In
            first.FilterValue1 = String.Join(";", group.Filters.Select(Function(f) f.FilterValue1))
            Return New FilterResult With {.Filter = first}
        End Function

        ''' <summary>
        ''' Aggregate operands have no field-filter form.
        ''' </summary>
        Private Function Visit(theOperand As AggregateOperand) As IFieldFilterVisitorResult Implements IClientCriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Join operands have no field-filter form either.
        ''' </summary>
        Private Function Visit(theOperand As JoinOperand) As IFieldFilterVisitorResult Implements IClientCriteriaVisitor(Of IFieldFilterVisitorResult).Visit
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
