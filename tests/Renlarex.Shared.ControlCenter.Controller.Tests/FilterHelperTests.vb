Imports DevExpress.Data.Filtering
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' The list grid's filter criteria are stored back into the part's ad-hoc field filters
''' (FilterHelper.StoreFilterCriteriaInListPart); the criteria come from the grid or from
''' FilterHelper.GetDevExpressCriteriaFromFieldFilter.
''' </summary>
Public Class FilterHelperTests

    ''' <summary>
    ''' Each named field is added as a string field, so every criteria value below is handled as a
    ''' string.
    ''' </summary>
    Private Shared Function Part(ParamArray names As String()) As ListPart
        Dim result As New ListPart()
        For Each name In names
            result.Fields.Add(New ListPartField() With {.Name = name, .DataType = DataTypeExtended.String})
        Next
        Return result
    End Function

    Private Shared Function Filter(part As ListPart, name As String) As FieldFilter
        ' Reads the stored ad-hoc filter of a field; Nothing means the field is unfiltered.
        Return part.Fields.TryGetItem(name).AdHocFilter
    End Function

    <Theory>
    <InlineData(FilterType.Equal, "Nord")>
    <InlineData(FilterType.NotEquals, "Nord")>
    <InlineData(FilterType.GreaterThan, "B")>
    <InlineData(FilterType.SmallerOrEqualThan, "B")>
    <InlineData(FilterType.Like, "or")>
    <InlineData(FilterType.LikeStartsWith, "No")>
    <InlineData(FilterType.LikeEndsWith, "rd")>
    <InlineData(FilterType.Contains, "or")>
    <InlineData(FilterType.ItemUnchecked, "")>
    <InlineData(FilterType.In, "1;2;3")>
    Public Sub FilterAppliedToTheGridIsStoredBackUnchanged(kind As FilterType, value As String)
        Dim listPart = Part("Name")
        Dim applied As New FieldFilter() With {.FieldName = "Name", .FilterType = kind, .FilterValue1 = value}

        ' Round trip: the filter becomes grid criteria and is stored back, and must return with
        ' the same type and first value, including ItemUnchecked with "" and In with "1;2;3".
        FilterHelper.StoreFilterCriteriaInListPart(FilterHelper.GetDevExpressCriteriaFromFieldFilter(applied, DataTypeExtended.String, ""), listPart)

        Assert.Equal(kind, Filter(listPart, "Name").FilterType)
        Assert.Equal(value, Filter(listPart, "Name").FilterValue1)
    End Sub

    <Theory>
    <InlineData(FilterType.ContainsMatchStart, "%or%")>
    <InlineData(FilterType.ContainsMatchEnd, "%er%")>
    Public Sub GridLikeFilterIsAppliedAsTheGridsLikeAndStoredBackUnchanged(kind As FilterType, value As String)
        Dim listPart = Part("Name")
        Dim applied As New FieldFilter() With {.FieldName = "Name", .FilterType = kind, .FilterValue1 = value}
        Dim criteria = FilterHelper.GetDevExpressCriteriaFromFieldFilter(applied, DataTypeExtended.String, "")

        ' The grid's Like function, negated for ContainsMatchEnd.
        Dim negated = TryCast(criteria, UnaryOperator)
        ' Only ContainsMatchEnd is wrapped in a UnaryOperator (Not); inside, both are a
        ' FunctionOperator of type Custom.
        Assert.Equal(kind = FilterType.ContainsMatchEnd, negated IsNot Nothing)
        Assert.Equal(FunctionOperatorType.Custom, DirectCast(If(negated Is Nothing, criteria, negated.Operand), FunctionOperator).OperatorType)

        FilterHelper.StoreFilterCriteriaInListPart(criteria, listPart)
        Assert.Equal(kind, Filter(listPart, "Name").FilterType)
        Assert.Equal(value, Filter(listPart, "Name").FilterValue1)
    End Sub

    <Fact>
    Public Sub AndGroupGivesEachFieldItsFirstConditionAndClearsTheRest()
        Dim listPart = Part("Name", "Amount", "City", "Zip")
        listPart.Fields.TryGetItem("Zip").AdHocFilter = New FieldFilter() With {.FieldName = "Zip", .FilterType = FilterType.Equal, .FilterValue1 = "3000"}
        ' Name comes as "sru_Name" and is stored on the field Name; Amount has two conditions and
        ' keeps only the first (> 10); Zip does not occur, so its earlier filter is cleared.
        Dim criteria = New FunctionOperator(FunctionOperatorType.StartsWith, New OperandProperty("sru_Name"), New OperandValue("No")) And
                       (New BinaryOperator("Amount", 10D, BinaryOperatorType.Greater) And New BinaryOperator("Amount", 20.5D, BinaryOperatorType.Less) And New BinaryOperator("City", "Bern", BinaryOperatorType.Equal))

        FilterHelper.StoreFilterCriteriaInListPart(criteria, listPart)

        Assert.Equal({"Name", "No"}, {Filter(listPart, "Name").FieldName, Filter(listPart, "Name").FilterValue1})
        Assert.Equal(FilterType.GreaterThan, Filter(listPart, "Amount").FilterType)
        Assert.Equal("10", Filter(listPart, "Amount").FilterValue1)
        Assert.Equal("Bern", Filter(listPart, "City").FilterValue1)
        Assert.Null(Filter(listPart, "Zip"))
    End Sub

    <Fact>
    Public Sub OrOfEqualValuesOnOneFieldIsAnInFilter()
        Dim listPart = Part("Status")

        ' Two Equal conditions on one field joined by Or become one In filter, with the values
        ' joined by ";" in their order: "1;3".
        FilterHelper.StoreFilterCriteriaInListPart(New BinaryOperator("Status", 1, BinaryOperatorType.Equal) Or New BinaryOperator("Status", 3, BinaryOperatorType.Equal), listPart)

        Assert.Equal(FilterType.In, Filter(listPart, "Status").FilterType)
        Assert.Equal("1;3", Filter(listPart, "Status").FilterValue1)
    End Sub

    <Fact>
    Public Sub BetweenKeepsBothBoundsInInvariantForm()
        Dim listPart = Part("Date")

        ' Decimal bounds 1.5 and 2.25 are stored as "1.5" and "2.25", in invariant form, under the
        ' type Interval.
        FilterHelper.StoreFilterCriteriaInListPart(New BetweenOperator(New OperandProperty("Date"), New OperandValue(1.5D), New OperandValue(2.25D)), listPart)

        Assert.Equal(FilterType.Interval, Filter(listPart, "Date").FilterType)
        Assert.Equal({"1.5", "2.25"}, {Filter(listPart, "Date").FilterValue1, Filter(listPart, "Date").FilterValue2})
    End Sub

    <Fact>
    Public Sub GridLikeFunctionKeepsItsWildcardsAndItsNegationIsTheOtherMatch()
        Dim listPart = Part("Name", "City")
        Dim likeName = New FunctionOperator(Controller.Constants.FilterCustomFunctionnameLike, New OperandProperty("Name"), New OperandValue("%or%"))
        ' The grid's Like keeps "%or%" and becomes ContainsMatchStart; wrapped in Not it becomes
        ' ContainsMatchEnd.
        Dim notLikeCity = Not New FunctionOperator(Controller.Constants.FilterCustomFunctionnameLike, New OperandProperty("City"), New OperandValue("%er%"))

        FilterHelper.StoreFilterCriteriaInListPart(likeName And notLikeCity, listPart)

        Assert.Equal({FilterType.ContainsMatchStart, FilterType.ContainsMatchEnd}, {Filter(listPart, "Name").FilterType, Filter(listPart, "City").FilterType})
        Assert.Equal("%or%", Filter(listPart, "Name").FilterValue1)
    End Sub

    <Fact>
    Public Sub UnsupportedCriteriaIsRejectedAfterTheOldFiltersAreCleared()
        Dim listPart = Part("Name", "City")
        listPart.Fields.TryGetItem("Name").AdHocFilter = New FieldFilter() With {.FieldName = "Name", .FilterType = FilterType.Equal, .FilterValue1 = "Nord"}
        Dim eitherField = New BinaryOperator("Name", "Nord", BinaryOperatorType.Equal) Or New BinaryOperator("City", "Bern", BinaryOperatorType.Equal)

        ' An Or across two fields and a Not around a plain comparison both throw
        ' NotImplementedException; Name's earlier filter is gone afterwards, so the filters are
        ' cleared before the criteria are rejected.
        Assert.Throws(Of NotImplementedException)(Sub() FilterHelper.StoreFilterCriteriaInListPart(eitherField, listPart))
        Assert.Throws(Of NotImplementedException)(Sub() FilterHelper.StoreFilterCriteriaInListPart(Not New BinaryOperator("Name", "Nord", BinaryOperatorType.Equal), listPart))
        Assert.Null(Filter(listPart, "Name"))
    End Sub

    <Fact>
    Public Sub NoCriteriaLeavesEveryFieldUnfiltered()
        Dim listPart = Part("Name")
        listPart.Fields.TryGetItem("Name").AdHocFilter = New FieldFilter() With {.FieldName = "Name", .FilterType = FilterType.Equal, .FilterValue1 = "Nord"}

        ' Nothing as criteria clears every field's ad-hoc filter.
        FilterHelper.StoreFilterCriteriaInListPart(Nothing, listPart)

        Assert.Null(Filter(listPart, "Name"))
    End Sub

    <Fact>
    Public Sub AscendingGridSortIsStoredOnTheField()
        Dim listPart = Part("Name")
        ' The part gets a DataSource and the field is marked sortable before the ascending sort on
        ' Name is stored as IsOrderedAsc.
        listPart.DataSource = New DataSource()
        listPart.Fields.TryGetItem("Name").IsSortable = True
        Dim sorting As New DevExpress.Xpf.Grid.GridSortInfoCollection()
        sorting.Add(New DevExpress.Xpf.Grid.GridSortInfo("Name", System.ComponentModel.ListSortDirection.Ascending))

        FilterHelper.StoreSortInfoInListPart(sorting, listPart)

        Assert.True(DirectCast(listPart.Fields.TryGetItem("Name"), ListPartField).IsOrderedAsc)
    End Sub

End Class
