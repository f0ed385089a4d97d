Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.PartConfiguration

''' <summary>
''' The general settings of a chart part's configuration dialog: the dialog refuses to save while
''' a bound value reports an error.
''' </summary>
Public Class ChartConfigurationTests

    <Fact>
    Public Sub CategoryCountOutsideUInt16IsReportedAsAnError()
        Dim model As New ChartGeneralViewModel(Nothing, Nothing)

        model.NumberOfCategories = "70000"

        Assert.True(model.HasErrors)
        Assert.NotNull(model.GetErrors("NumberOfCategories"))
    End Sub

End Class
