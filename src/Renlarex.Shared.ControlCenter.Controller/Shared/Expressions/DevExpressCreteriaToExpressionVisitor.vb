' Translates a DevExpress criteria tree into the Renlarex.Core expression model by walking it as a
' visitor. Process hands a new visitor to the root operator's Accept, and each Visit overload
' converts one node kind, reaching its children through Accept(Me), so the result is built from
' the leaves upward. Unary and binary operators are first created with empty operands by the
' Get…OperationExpression helpers, and the matching Visit fills them in. Date-period functions
' become half-open ranges whose bounds are literal timestamps computed during conversion, so the
' result is fixed to the moment Process ran.
Imports DevExpress.Data.Filtering
Imports DevExpress.Data.Filtering.Helpers
Imports Renlarex.Core.Expressions

Namespace [Shared].Expressions
    ''' <summary>
    ''' The visitor has no fields, so child conversions cannot affect one another and the order in
    ''' which operands are visited does not change the result.
    ''' </summary>
    Friend Class DevExpressCreteriaToExpressionVisitor
        Implements IClientCriteriaVisitor(Of IExpression)

        ''' <summary>
        ''' The whole tree is converted in one pass, and an exception from any node ends the
        ''' conversion with no partial result.
        ''' </summary>
        Public Shared Function Process(op As CriteriaOperator) As IExpression
            Return op.Accept(Of IExpression)(New DevExpressCreteriaToExpressionVisitor())
        End Function

        ''' <summary>
        ''' Returns a node whose operand is still Nothing; Visit(UnaryOperator) assigns Operant
        ''' afterwards. Only IsNull and Not are mapped, and any other unary type throws.
        ''' </summary>
        Private Shared Function GetUnaryOperationExpression(operatorType As UnaryOperatorType) As UnaryOperatorExpression
            Select Case operatorType
                Case UnaryOperatorType.IsNull
                    Return New IsNullExpression(Nothing)
                Case UnaryOperatorType.Not
                    Return Expression.Not(Nothing)
                Case Else
                    Throw New NotImplementedException($"UnaryOperatorType: {operatorType}")
            End Select
        End Function

        ''' <summary>
        ''' Same pattern as the unary helper: Left and Right start as Nothing and are set by
        ''' Visit(BinaryOperator). Only the six comparisons are mapped, and any other binary type
        ''' throws before its operands are visited.
        ''' </summary>
        Private Shared Function GetBinaryOperationExpression(operatorType As BinaryOperatorType) As BinaryExpression
            Select Case operatorType
                Case BinaryOperatorType.Equal
                    Return Expression.Eq(Nothing, Nothing)
                Case BinaryOperatorType.Less
                    Return Expression.Lt(Nothing, Nothing)
                Case BinaryOperatorType.LessOrEqual
                    Return Expression.Le(Nothing, Nothing)
                Case BinaryOperatorType.Greater
                    Return Expression.Gt(Nothing, Nothing)
                Case BinaryOperatorType.GreaterOrEqual
                    Return Expression.Ge(Nothing, Nothing)
                Case BinaryOperatorType.NotEqual
                    Return Expression.Ne(Nothing, Nothing)
                Case Else
                    Throw New NotImplementedException($"BinaryOperatorType: {operatorType}")
            End Select
        End Function

        ''' <summary>
        ''' Operands(0) is the tested value, Operands(1) for a custom function, whose name comes
        ''' first. The text forms require the pattern operand to be an
        ''' OperandValue holding a String; any other operand fails the cast.
        ''' </summary>
        Private Function Visit(theOperator As FunctionOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            ' Each date case supplies two LocalDateTime function types. The first is the inclusive
            ' lower bound and the second is the exclusive upper bound of
            ' GetOutlookIntervalExpression.
            Select Case theOperator.OperatorType
                Case FunctionOperatorType.IsNullOrEmpty
                    ' GetIsNullOrEmptyExpression casts its argument to FieldExpression, so this
                    ' works only when Operands(0) is a property reference.
                    Return GetIsNullOrEmptyExpression(theOperator.Operands(0).Accept(Me))
                Case FunctionOperatorType.Contains
                    ' For example, Contains([Name], 'abc') becomes a LikeExpression on
                    ' Field("Name") with the text "abc" and LikeMatchmode.Any; the string is
                    ' passed through unchanged.
                    Return New LikeExpression(theOperator.Operands(0).Accept(Me), DirectCast(CType(theOperator.Operands(1), OperandValue).Value, String), LikeMatchmode.Any)
                Case FunctionOperatorType.StartsWith
                    Return New LikeExpression(theOperator.Operands(0).Accept(Me), DirectCast(CType(theOperator.Operands(1), OperandValue).Value, String), LikeMatchmode.StartsWith)
                Case FunctionOperatorType.EndsWith
                    Return New LikeExpression(theOperator.Operands(0).Accept(Me), DirectCast(CType(theOperator.Operands(1), OperandValue).Value, String), LikeMatchmode.EndsWith)
                Case FunctionOperatorType.Custom
                    ' Operands(0) is never read, so every custom function, whatever its name, is
                    ' turned into a match-anywhere like on Operands(1) against the text in
                    ' Operands(2).
                    Return New LikeExpression(theOperator.Operands(1).Accept(Me), DirectCast(CType(theOperator.Operands(2), OperandValue).Value, String), LikeMatchmode.Any)
                Case FunctionOperatorType.IsOutlookIntervalBeyondThisYear
                    ' There is no upper bound: the value only has to be at or after the start of
                    ' next year.
                    Return Expression.Ge(theOperator.Operands(0).Accept(Me), Expression.Literal(EvalHelpers.EvaluateLocalDateTime(FunctionOperatorType.LocalDateTimeNextYear)))
                Case FunctionOperatorType.IsOutlookIntervalLaterThisYear
                    ' The Outlook intervals fit together end to end. The upper bound of each one
                    ' is the lower bound of the next later one: PriorThisYear, then
                    ' EarlierThisYear, EarlierThisMonth, LastWeek, EarlierThisWeek, Yesterday,
                    ' Today, Tomorrow, LaterThisWeek, NextWeek, LaterThisMonth, LaterThisYear, and
                    ' finally BeyondThisYear. A date therefore matches exactly one of them, and
                    ' changing one bound means changing its neighbour too.
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeNextMonth, FunctionOperatorType.LocalDateTimeNextYear)
                Case FunctionOperatorType.IsOutlookIntervalLaterThisMonth
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeTwoWeeksAway, FunctionOperatorType.LocalDateTimeNextMonth)
                Case FunctionOperatorType.IsOutlookIntervalNextWeek
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeNextWeek, FunctionOperatorType.LocalDateTimeTwoWeeksAway)
                Case FunctionOperatorType.IsOutlookIntervalLaterThisWeek
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeDayAfterTomorrow, FunctionOperatorType.LocalDateTimeNextWeek)
                Case FunctionOperatorType.IsOutlookIntervalTomorrow
                    ' A single day is the range from its midnight up to the next day's, so any
                    ' time within that day matches.
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeTomorrow, FunctionOperatorType.LocalDateTimeDayAfterTomorrow)
                Case FunctionOperatorType.IsOutlookIntervalToday
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeToday, FunctionOperatorType.LocalDateTimeTomorrow)
                Case FunctionOperatorType.IsOutlookIntervalYesterday
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeYesterday, FunctionOperatorType.LocalDateTimeToday)
                Case FunctionOperatorType.IsOutlookIntervalEarlierThisWeek
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisWeek, FunctionOperatorType.LocalDateTimeYesterday)
                Case FunctionOperatorType.IsOutlookIntervalLastWeek
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeLastWeek, FunctionOperatorType.LocalDateTimeThisWeek)
                Case FunctionOperatorType.IsOutlookIntervalEarlierThisMonth
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisMonth, FunctionOperatorType.LocalDateTimeLastWeek)
                Case FunctionOperatorType.IsOutlookIntervalEarlierThisYear
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisYear, FunctionOperatorType.LocalDateTimeThisMonth)
                Case FunctionOperatorType.IsOutlookIntervalPriorThisYear
                    ' A strict less-than is used here because EarlierThisYear already includes
                    ' LocalDateTimeThisYear through its Ge.
                    Return Expression.Lt(theOperator.Operands(0).Accept(Me), Expression.Literal(EvalHelpers.EvaluateLocalDateTime(FunctionOperatorType.LocalDateTimeThisYear)))
                Case FunctionOperatorType.IsThisWeek
                    ' These whole-period cases overlap the Outlook intervals. IsThisWeek, for
                    ' example, covers EarlierThisWeek, Yesterday, Today, Tomorrow and
                    ' LaterThisWeek together.
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisWeek, FunctionOperatorType.LocalDateTimeNextWeek)
                Case FunctionOperatorType.IsThisMonth
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisMonth, FunctionOperatorType.LocalDateTimeNextMonth)
                Case FunctionOperatorType.IsThisYear
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisYear, FunctionOperatorType.LocalDateTimeNextYear)
                Case FunctionOperatorType.IsNextMonth
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeNextMonth, FunctionOperatorType.LocalDateTimeTwoMonthsAway)
                Case FunctionOperatorType.IsNextYear
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeNextYear, FunctionOperatorType.LocalDateTimeTwoYearsAway)
                Case FunctionOperatorType.IsLastMonth
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeLastMonth, FunctionOperatorType.LocalDateTimeThisMonth)
                Case FunctionOperatorType.IsLastYear
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeLastYear, FunctionOperatorType.LocalDateTimeThisYear)
                ' Tomorrow is the exclusive upper bound, so the period runs up to and including today.
                Case FunctionOperatorType.IsYearToDate
                    Return GetOutlookIntervalExpression(theOperator.Operands(0).Accept(Me), FunctionOperatorType.LocalDateTimeThisYear, FunctionOperatorType.LocalDateTimeTomorrow)
                Case Else
                    ' The message contains the unmatched function type, which helps find the case
                    ' that needs adding.
                    Throw New NotImplementedException($"FunctionOperatorType: {theOperator.OperatorType}")
            End Select
        End Function

        ''' <summary>
        ''' The value is wrapped as it is, with no conversion; a Nothing value becomes a literal
        ''' holding Nothing.
        ''' </summary>
        Private Function Visit(theOperand As OperandValue) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            Return Expression.Literal(theOperand.Value)
        End Function

        ''' <summary>
        ''' LogicalAndExpression and LogicalOrExpression share the LogicalOperatorExpression base,
        ''' so one loop can fill either.
        ''' </summary>
        Private Function Visit(theOperator As GroupOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            Dim result As LogicalOperatorExpression
            Select Case theOperator.OperatorType
                Case GroupOperatorType.And
                    result = New LogicalAndExpression()
                Case GroupOperatorType.Or
                    result = New LogicalOrExpression()
                Case Else
                    Throw New NotImplementedException("GroupOperator")
            End Select
            ' Each child must convert to an IRestrictionExpression, so a bare property or value
            ' placed directly in a group fails the DirectCast. Children are added in their
            ' original order, and an empty operand list gives a group with no children.
            For Each obj As CriteriaOperator In theOperator.Operands
                result.Add(DirectCast(obj.Accept(Me), IRestrictionExpression))
            Next
            Return result
        End Function

        ''' <summary>
        ''' For example, [Status] In (1, 2) becomes Expression.In(Field("Status"), {Literal(1),
        ''' Literal(2)}). The list order follows Operands.
        ''' </summary>
        Private Function Visit(theOperator As InOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            Dim values As New List(Of IExpression)()
            For Each obj As CriteriaOperator In theOperator.Operands
                values.Add(obj.Accept(Me))
            Next
            Return Expression.In(theOperator.LeftOperand.Accept(Me), values)
        End Function

        Private Function Visit(theOperator As UnaryOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            Dim result = GetUnaryOperationExpression(theOperator.OperatorType)
            ' The operand is converted only after the operator type has been accepted, so an
            ' unsupported type fails before any child is visited.
            result.Operant = theOperator.Operand.Accept(Me)
            Return result
        End Function

        Private Function Visit(theOperator As BinaryOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            ' For example, [Age] >= 18 gives the node from Expression.Ge, with Left set to
            ' Field("Age") and Right set to Literal(18).
            Dim result = GetBinaryOperationExpression(theOperator.OperatorType)
            result.Left = theOperator.LeftOperand.Accept(Me)
            result.Right = theOperator.RightOperand.Accept(Me)
            Return result
        End Function

        Private Function Visit(theOperator As BetweenOperator) As IExpression Implements ICriteriaVisitor(Of IExpression).Visit
            ' All three parts are converted independently; the test value is not required to be a
            ' property.
            Return Expression.Between(theOperator.TestExpression.Accept(Me), theOperator.BeginExpression.Accept(Me), theOperator.EndExpression.Accept(Me))
        End Function

        Private Function Visit(theOperand As OperandProperty) As IExpression Implements IClientCriteriaVisitor(Of IExpression).Visit
            ' PropertyName is used unchanged as the field name, with no mapping or validation
            ' here.
            Return Expression.Field(theOperand.PropertyName)
        End Function

        Private Function Visit(theOperand As AggregateOperand) As IExpression Implements IClientCriteriaVisitor(Of IExpression).Visit
            Throw New NotImplementedException()
        End Function

        Private Function Visit(theOperand As JoinOperand) As IExpression Implements IClientCriteriaVisitor(Of IExpression).Visit
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' Builds test &gt;= lower AND test &lt; upper. Both bounds are evaluated at call time, and
        ''' the same test instance is shared by both comparisons. For example,
        ''' IsOutlookIntervalToday gives a range from today's midnight up to, but not including,
        ''' tomorrow's midnight.
        ''' </summary>
        Private Shared Function GetOutlookIntervalExpression([test] As IExpression, lowerBound As FunctionOperatorType, upperBound As FunctionOperatorType) As IExpression
            Dim result = New LogicalAndExpression()
            result.Add(Expression.Ge([test], Expression.Literal(EvalHelpers.EvaluateLocalDateTime(lowerBound))))
            result.Add(Expression.Lt([test], Expression.Literal(EvalHelpers.EvaluateLocalDateTime(upperBound))))
            Return result
        End Function

        ''' <summary>
        ''' Produces field IS NULL OR Length(field) = 0, with the null test placed first. The
        ''' DirectCast throws InvalidCastException when the argument is a literal or any other
        ''' non-field expression.
        ''' </summary>
        Private Shared Function GetIsNullOrEmptyExpression([field] As IExpression) As IExpression
            Dim orExpression = New LogicalOrExpression()
            orExpression.Add(New IsNullExpression([field]))
            orExpression.Add(Expression.Eq(Functions.Length(DirectCast([field], FieldExpression)), Expression.Literal(0)))
            Return orExpression
        End Function
    End Class
End Namespace
