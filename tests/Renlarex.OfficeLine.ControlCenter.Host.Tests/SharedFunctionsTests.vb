Imports Renlarex.OfficeLine.ControlCenter.Host
Imports Renlarex.OfficeLine.Shared

''' <summary>
''' Every presenter checks the settings the client shell passes before it starts.
''' </summary>
Public Class SharedFunctionsTests

    <Fact>
    Public Sub ValidateParameterBag_NamesTheFirstMissingSetting()
        Dim bag As New ParameterBag
        bag.StringValues("ApplicationId") = "OL"

        SharedFunctions.ValidateParameterBag(bag, "ApplicationId", String.Empty, Nothing)

        Dim ex = Assert.Throws(Of Exception)(Sub() SharedFunctions.ValidateParameterBag(bag, "ApplicationId", "ZoomFactor", "Zoomed"))
        Assert.Equal("Die Einstellung 'ZoomFactor' wurde nicht übergeben.", ex.Message)
    End Sub
End Class
