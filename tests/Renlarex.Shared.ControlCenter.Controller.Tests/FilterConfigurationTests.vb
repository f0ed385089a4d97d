Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.FilterConfiguration
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' The filter dialogs keep a field's values: a calculation value keeps its own data type, not the
''' field's.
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

End Class
