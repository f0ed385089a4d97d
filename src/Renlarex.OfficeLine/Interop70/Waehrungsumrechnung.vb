' Wraps an engine WaehrungUmrechnung so COM callers can convert an amount and reset the converter.
' cCalc and Clear forward straight to the engine object. The result of cCalc therefore depends
' only on the state of that object, which this wrapper neither sets nor inspects. With only a
' Friend constructor, COM clients receive an instance from other objects instead of creating one.
Imports System
Imports System.Data.SqlClient
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop70
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.Waehrungsumrechnung")> _
<System.Runtime.InteropServices.Guid("926db0c7-4df3-40ad-bcc4-b832cd18c587")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._Waehrungsumrechnung))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class Waehrungsumrechnung
    Implements OLSysIInterop70.Waehrungsumrechnung
#Region "Member der Klasse"

    ''' <summary>
    ''' The engine converter is set once in the constructor.
    ''' </summary>
    Dim _realWaehrungsumrechnung As Renlarex.OfficeLine.Engine.WaehrungUmrechnung
    Friend Sub New(ByVal realWaehrungsumrechnung As Renlarex.OfficeLine.Engine.WaehrungUmrechnung)
        _realWaehrungsumrechnung = realWaehrungsumrechnung
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.WaehrungUmrechnung
        Get
            Return _realWaehrungsumrechnung
        End Get
    End Property
    ''' <summary>
    ''' The amount is passed to Calculate unchanged and its Decimal result is returned as is; no
    ''' rounding happens in this wrapper.
    ''' </summary>
    Public Function cCalc(ByVal cBetrag As Decimal) As Decimal Implements OLSysIInterop70.Waehrungsumrechnung.cCalc
        Return _realWaehrungsumrechnung.Calculate(cBetrag)
    End Function
    ''' <summary>
    ''' Clear acts on the shared engine object, so .NET code holding it through GetRealObject sees
    ''' the reset too.
    ''' </summary>
    Public Sub Clear() Implements OLSysIInterop70.Waehrungsumrechnung.Clear
        _realWaehrungsumrechnung.Clear()
    End Sub
#End Region '-- ENDE ----
#Region "Universell"
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.Waehrungsumrechnung.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function number raises error 5.
                Err.Raise(5, "OLSysIInterop70.Waehrungsumrechnung(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
        Return Nothing
    End Function
#End Region
End Class
End Namespace
