' Gives COM clients an object that forwards amount calculation and resetting to a wrapped engine
' object, the only state it holds. Nothing here configures that engine object. Whatever Calculate
' depends on must already be in place when the wrapper is built.
Imports OLSysIInterop80

Namespace Interop80

<System.Runtime.InteropServices.ProgId("OLSysIInterop80.Waehrungsumrechnung")> _
<System.Runtime.InteropServices.Guid("c857fc83-1619-4e8e-a439-6510279b9820")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(_Waehrungsumrechnung))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class Waehrungsumrechnung
    Implements OLSysIInterop80.Waehrungsumrechnung

    Private _realWaehrungsumrechnung As Renlarex.OfficeLine.Engine.WaehrungUmrechnung

    ''' <summary>
    ''' The constructor is Friend and takes an argument, so COM clients cannot create an instance
    ''' directly. Only code in this assembly hands out instances, each built around an existing
    ''' engine object.
    ''' </summary>
    Friend Sub New(ByVal realWaehrungsumrechnung As Renlarex.OfficeLine.Engine.WaehrungUmrechnung)
        _realWaehrungsumrechnung = realWaehrungsumrechnung
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.WaehrungUmrechnung
        Get
            Return _realWaehrungsumrechnung
        End Get
    End Property

    Public Function cCalc(ByVal cBetrag As Decimal) As Decimal Implements _Waehrungsumrechnung.cCalc
        ' Returns the engine's result unchanged; this method adds no rounding or validation.
        Return _realWaehrungsumrechnung.Calculate(cBetrag)
    End Function

    Public Sub Clear() Implements _Waehrungsumrechnung.Clear
        ' Resets only the engine object, since the wrapper itself keeps nothing that needs
        ' clearing.
        _realWaehrungsumrechnung.Clear()
    End Sub

    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _Waehrungsumrechnung.vntUniversal80
        ' Every function code falls to Case Else and raises error 5, so the Return below is not
        ' reached normally.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Waehrungsumrechnung(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function

End Class

End Namespace
