Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.FilterConfiguration
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' The filter dialogs keep a field's values: a calculation value keeps its own data type, not the
''' field's, and numeric range bounds are ordered by value.
''' </summary>
Public Class FilterConfigurationTests

    <Fact>
    Public Sub DialogKeepsTheCalculationValueOfADateField()
        ' A date field whose calculation counts days.
        Dim due As New ListPartField() With {.Name = "Due", .Title = "Due", .DataType = DataTypeExtended.DateTime, .FilterType = FilterType.Calculation,
                                             .CalculationTitle = "Tage", .CalculationDataType = DataTypeSimple.Integer, .CalculationValue = "5"}
        Dim dialog As New FilterConfiguratorViewModel()
        dialog.Initialize(due, FilterType.Calculation)

        Assert.Equal("5", dialog.CalculationValueInvariant)
    End Sub

    <Fact>
    Public Sub LinkFilterBetweenKeepsNumericBoundsInOrder()
        Dim amount As New ListPartField() With {.Name = "Amount", .Title = "Amount", .DataType = DataTypeExtended.Integer,
                                                .FilterType = FilterType.Between, .FilterValue1 = "5", .FilterValue2 = "10"}
        Dim presenter As New FilterFieldPresenter(amount)

        presenter.AdjustBetweenFilter()

        Assert.Equal({"5", "10"}, {amount.FilterValue1, amount.FilterValue2})
    End Sub

End Class
