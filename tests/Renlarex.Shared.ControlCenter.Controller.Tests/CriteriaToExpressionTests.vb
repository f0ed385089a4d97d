Imports DevExpress.Data.Filtering
Imports Renlarex.Core.Expressions
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Expressions
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' A grid filter becomes a restriction of the core expressions
''' (DevExpressCreteriaToExpressionVisitor.Process).
''' </summary>
Public Class CriteriaToExpressionTests

    ''' <summary>
    ''' Reads the date literal on the right of a comparison; a comparison of another shape throws
    ''' InvalidCastException in the casts.
    ''' </summary>
    Private Shared Function Bound(comparison As IExpression) As Date
        Return CDate(DirectCast(DirectCast(comparison, BinaryExpression).Right, LiteralExpression).Value)
    End Function

    <Theory>
    <InlineData(FunctionOperatorType.IsOutlookIntervalYesterday, -1)>
    <InlineData(FunctionOperatorType.IsOutlookIntervalToday, 0)>
    <InlineData(FunctionOperatorType.IsOutlookIntervalTomorrow, 1)>
    Public Sub DayFilterMatchesEveryTimeOfThatDay(kind As FunctionOperatorType, days As Integer)
        ' A time of 15:30 on the target day shows that the range covers more than the day's
        ' midnight.
        Dim afternoon = Date.Today.AddDays(days).AddHours(15.5)

        ' The day filter on Due becomes an And of two comparisons; the order of the children is
        ' what the checks below rely on.
        Dim range = DirectCast(DevExpressCreteriaToExpressionVisitor.Process(New FunctionOperator(kind, New OperandProperty("Due"))), LogicalAndExpression).Children

        ' lower <= value < upper
        Assert.IsType(Of GreaterThanOrEqualExpression)(range(0))
        Assert.IsType(Of LessThanExpression)(range(1))
        ' AddTicks(-1) makes the exclusive upper bound fit InRange, which is inclusive: 15:30 must
        ' lie in [lower, upper - 1 tick].
        Assert.InRange(afternoon, Bound(range(0)), Bound(range(1)).AddTicks(-1))
    End Sub

    <Fact>
    Public Sub YearToDateFilterMatchesToday()
        Dim afternoon = Date.Today.AddHours(15.5)

        Dim range = DirectCast(DevExpressCreteriaToExpressionVisitor.Process(New FunctionOperator(FunctionOperatorType.IsYearToDate, New OperandProperty("Due"))), LogicalAndExpression).Children

        ' The year range starts at 1 January 00:00 of the current year and must still include
        ' today at 15:30.
        Assert.Equal(New Date(Date.Today.Year, 1, 1), Bound(range(0)))
        Assert.InRange(afternoon, Bound(range(0)), Bound(range(1)).AddTicks(-1))
    End Sub

    <Fact>
    Public Sub GridLikeFilterTestsTheColumn()
        ' A ContainsMatchStart filter with "%or%" becomes a LikeExpression whose tested operand is
        ' the field Name itself.
        Dim filter As New FieldFilter() With {.FieldName = "Name", .FilterType = FilterType.ContainsMatchStart, .FilterValue1 = "%or%"}

        Dim restriction = DirectCast(DevExpressCreteriaToExpressionVisitor.Process(FilterHelper.GetDevExpressCriteriaFromFieldFilter(filter, DataTypeExtended.String, "")), LikeExpression)

        Assert.Equal("Name", DirectCast(restriction.Test, FieldExpression).Name)
    End Sub

End Class
