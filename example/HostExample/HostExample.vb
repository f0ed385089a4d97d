' The desktop client's part, as it does it through COM: it creates the facade by its ProgIds,
' asks for the licence and logs in. Here both end in their refusal.
Module HostExample
    Sub Main()
        Dim oEngine As Object = CreateObject("OLSysIInterop80.Engine")
        Dim oLicense As Object = CreateObject("OLSysIInterop80.License")
        oLicense.Create(oEngine.oErrors, "Abf")
        Console.WriteLine("Licence valid: " & oLicense.bValid())
        Try
            oEngine.oCreateSession(CreateObject("OLSysIInterop80.OLDataSource"), "Abf", "user", "secret")
        Catch ex As Exception
            Console.WriteLine("Login refused: " & ex.Message)
        End Try
        Dim oErrors As Object = oEngine.oErrors
        For i As Integer = 1 To oErrors.nErrors()
            Console.WriteLine(oErrors.oItemError(i).lNumber & ": " & oErrors.oItemError(i).sDescription)
        Next
    End Sub
End Module
