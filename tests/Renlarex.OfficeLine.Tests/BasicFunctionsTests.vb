Imports Xunit

''' <summary>
''' The helper functions the desktop client calls on OLSysIInterop80.BasicFunctionsWrapper.
''' </summary>
Public Class BasicFunctionsTests

    <Fact>
    Public Sub CalculateReturnsZeroAndTheResultOrTheOneBasedErrorPosition()
        Dim oBasic As OLSysIInterop80.BasicFunctionsWrapper = CType(CreateObject("OLSysIInterop80.BasicFunctionsWrapper"), OLSysIInterop80.BasicFunctionsWrapper)
        Dim cResult As Decimal = -1D

        Assert.Equal(0, oBasic.glCalculate("2*(3+4)", cResult))
        Assert.Equal(14D, cResult)

        ' An error at the first character must not read as success (0): positions count from 1.
        Assert.Equal(1, oBasic.glCalculate("x+1", cResult))
        Assert.Equal(4, oBasic.glCalculate("1/0", cResult))
        Assert.Equal(14D, cResult)
    End Sub

End Class
