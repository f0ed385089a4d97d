' Wraps an engine WaehrungUmrechnung so COM clients can call Calculate and Clear on it through the
' Waehrungsumrechnung interface. Both calls go straight to the wrapped object, so any state kept
' between calls is held there, not here.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Imports Renlarex.OfficeLine.Engine

Namespace Interop71
#Region " Waehrungsumrechnung "

    <System.Runtime.InteropServices.ProgId("OLSysIInterop71.Waehrungsumrechnung")> _
    <System.Runtime.InteropServices.Guid("10cd7dca-43f9-487c-a9ed-ab00641ed71f")> _
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._Waehrungsumrechnung))> _
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    Public Class Waehrungsumrechnung
        Implements OLSysIInterop71.Waehrungsumrechnung

        Private _realWaehrungsumrechnung As WaehrungUmrechnung

        ''' <summary>
        ''' This Friend constructor is the only one, so only code in this assembly can create
        ''' instances. COM clients cannot create one themselves and must receive it from that code.
        ''' </summary>
        Friend Sub New(realWaehrungsumrechnung As WaehrungUmrechnung)
            MyBase.New()
            _realWaehrungsumrechnung = realWaehrungsumrechnung
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As WaehrungUmrechnung
            Get
                Return _realWaehrungsumrechnung
            End Get
        End Property

        Public Function cCalc(cBetrag As Decimal) As Decimal Implements OLSysIInterop71.Waehrungsumrechnung.cCalc
            ' Returns exactly what Calculate gives for cBetrag; no rounding or checks happen in
            ' this wrapper.
            Return _realWaehrungsumrechnung.Calculate(cBetrag)
        End Function

        Public Sub Clear() Implements OLSysIInterop71.Waehrungsumrechnung.Clear
            _realWaehrungsumrechnung.Clear()
        End Sub

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.Waehrungsumrechnung.vntUniversal71
            Select Case lFunction
                Case Else
                    ' Raises VB error 5 for every function number.
                    Err.Raise(5, "OLSysIInterop71.Waehrungsumrechnung(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select

            Return Nothing
        End Function

    End Class

#End Region
End Namespace
