Imports Renlarex.OfficeLine.ControlCenter.Host

''' <summary>
''' The host sends every application call as one command line to the client's Eval.
''' </summary>
Public Class LateBindingMethodsTests

    Public Class FakeClient
        Public ReadOnly Commands As New List(Of String)
        Public Property Fail As Boolean

        Public Function Eval(command As String) As Object
            ' A failure is thrown before the command is recorded, so failed calls leave Commands
            ' unchanged.
            If Fail Then Throw New InvalidOperationException("client down")
            Commands.Add(command)
            Return "result of " & command
        End Function
    End Class

    <Fact>
    Public Sub CallClientMethod_SendsOneLineAndReturnsTheClientsResult()
        Dim client As New FakeClient

        ' The command holds a line feed and a carriage return; the expected text shows each one
        ' replaced by a space, giving one line.
        Dim result = LateBindingMethods.CallClientMethod(client, "gbA(""x""" & vbLf & ", ""y""" & vbCr & ")")

        Assert.Equal({"gbA(""x"" , ""y"" )"}, client.Commands)
        Assert.Equal("result of gbA(""x"" , ""y"" )", result)
    End Sub

    <Fact>
    Public Sub CallClientMethod_GivesNothingWithoutClientCommandOrWhenTheClientFails()
        Dim client As New FakeClient

        ' A missing client or an empty command returns Nothing without calling Eval, which the
        ' empty Commands list confirms.
        Assert.Null(LateBindingMethods.CallClientMethod(Nothing, "gbA()"))
        Assert.Null(LateBindingMethods.CallClientMethod(client, String.Empty))
        Assert.Empty(client.Commands)

        client.Fail = True
        ' An exception from Eval is not passed on; the caller gets Nothing.
        Assert.Null(LateBindingMethods.CallClientMethod(client, "gbA()"))
    End Sub
End Class
