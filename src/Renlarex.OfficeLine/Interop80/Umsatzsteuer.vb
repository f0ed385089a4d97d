' Exposes an engine Umsatzsteuer object to COM. Properties pass engine values through unchanged,
' and the calculation functions hand their amounts, Integer periods and flags to the engine, which
' does all of the computing. The currency property is the only member that builds another wrapper,
' and it does so on each read. The constructor is Public, so any .NET code can wrap an engine
' object directly, but with no parameterless constructor COM clients cannot create the class
' themselves.
Imports Renlarex.OfficeLine.Engine
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Shared

Namespace Interop80
<Guid("215a125f-5d0f-48a4-b4f6-2ccfc4fbbd5b"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._Umsatzsteuer)), ProgId("OLSysIInterop80.Umsatzsteuer")>
Public Class Umsatzsteuer
    Implements OLSysIInterop80.Umsatzsteuer

    Private _realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer

#Region "Konstruktoren"
    Public Sub New(realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer)
        Me._realUmsatzsteuer = realUmsatzsteuer
    End Sub
#End Region


#Region "Schnittstelle OLSysIInterop80.Umsatzsteuer"
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Umsatzsteuer
        Get
            Return Me._realUmsatzsteuer
        End Get
    End Property

#Region "Eigenschaften"
    Public ReadOnly Property bAnzahlungsrechnung() As Boolean Implements OLSysIInterop80.Umsatzsteuer.bAnzahlungsrechnung
        Get
            Return Me._realUmsatzsteuer.IsAnzahlungsrechnung
        End Get
    End Property

    Public ReadOnly Property bIstIstVersteuerung() As Boolean Implements OLSysIInterop80.Umsatzsteuer.bIstIstVersteuerung
        Get
            Return Me._realUmsatzsteuer.IsIstVersteuerung
        End Get
    End Property

    Public ReadOnly Property bZM() As Boolean Implements OLSysIInterop80.Umsatzsteuer.bZM
        Get
            Return Me._realUmsatzsteuer.IsZM
        End Get
    End Property

    Public ReadOnly Property cSteuersatz() As Decimal Implements OLSysIInterop80.Umsatzsteuer.cSteuersatz
        Get
            Return Me._realUmsatzsteuer.Steuersatz
        End Get
    End Property

    Public ReadOnly Property lGueltigAb() As Integer Implements OLSysIInterop80.Umsatzsteuer.lGueltigAb
        Get
            Return Me._realUmsatzsteuer.GueltigAbPeriode
        End Get
    End Property

    ''' <summary>
    ''' Option Strict is not turned on in this file. If an engine value here is wider than Short, it
    ''' is narrowed implicitly, and a value outside the Short range raises OverflowException.
    ''' </summary>
    Public ReadOnly Property nAltBuchenAuf() As Short Implements OLSysIInterop80.Umsatzsteuer.nAltBuchenAuf
        Get
            Return Me._realUmsatzsteuer.AltBuchenAuf
        End Get
    End Property

    Public ReadOnly Property nAltBuchenVariante() As Short Implements OLSysIInterop80.Umsatzsteuer.nAltBuchenVariante
        Get
            Return Me._realUmsatzsteuer.AltBuchenVariante
        End Get
    End Property

    Public ReadOnly Property nSteuerberechnung() As Short Implements OLSysIInterop80.Umsatzsteuer.nSteuerberechnung
        Get
            Return Me._realUmsatzsteuer.Steuerberechnung
        End Get
    End Property

    Public ReadOnly Property nSteuercode() As Short Implements OLSysIInterop80.Umsatzsteuer.nSteuercode
        Get
            Return Me._realUmsatzsteuer.Steuercode
        End Get
    End Property

    Public ReadOnly Property nSteuertyp() As Short Implements OLSysIInterop80.Umsatzsteuer.nSteuerTyp
        Get
            Return Me._realUmsatzsteuer.Steuertyp
        End Get
    End Property

    Public ReadOnly Property oWKz() As OLSysIInterop80.Waehrung Implements OLSysIInterop80.Umsatzsteuer.oWKz
        Get
            Dim realWaehrung As Renlarex.OfficeLine.Engine.Waehrung = Me._realUmsatzsteuer.Waehrung
            ' Returns Nothing when the engine has no currency. Otherwise a new Waehrung wrapper is
            ' built on every read, so two reads never return the same COM object.
            If realWaehrung Is Nothing Then Return Nothing

            Return New Waehrung(realWaehrung)
        End Get
    End Property

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' bCalcEuErwerb defaults to False for COM callers that omit it. The amount, period and flag go
    ''' to the engine unchanged, and cSteuerNetto below follows the same pattern.
    ''' </summary>
    Public Function cSteuerBrutto(cBrutto As Decimal, lPeriode As Integer, Optional bCalcEuErwerb As Boolean = False) As Decimal Implements OLSysIInterop80.Umsatzsteuer.cSteuerBrutto
        Return Me._realUmsatzsteuer.GetSteuerBrutto(cBrutto, lPeriode, bCalcEuErwerb)
    End Function

    Public Function cSteuerNetto(cNetto As Decimal, lPeriode As Integer, Optional bCalcEuErwerb As Boolean = False) As Decimal Implements OLSysIInterop80.Umsatzsteuer.cSteuerNetto
        Return Me._realUmsatzsteuer.GetSteuerNetto(cNetto, lPeriode, bCalcEuErwerb)
    End Function

    ''' <summary>
    ''' Both periods go to the engine in the order received, lBelegperiode first. The returned Short
    ''' is the engine's tax code for that pair.
    ''' </summary>
    Public Function nSteuercodeEval(lBelegperiode As Integer, lBuchungsperiode As Integer) As Short Implements OLSysIInterop80.Umsatzsteuer.nSteuercodeEval
        Return Me._realUmsatzsteuer.GetSteuercode(lBelegperiode, lBuchungsperiode)
    End Function

    ''' <summary>
    ''' Takes the period as an argument, whereas cSteuersatz above returns the engine's Steuersatz
    ''' without one.
    ''' </summary>
    Public Function cSteuersatzPeriode(lPeriode As Integer) As Decimal Implements OLSysIInterop80.Umsatzsteuer.cSteuersatzPeriode
        Return Me._realUmsatzsteuer.GetSteuersatz(lPeriode)
    End Function
#End Region

#End Region

#Region "Funktionen für die Kompatibilität"

    ''' <summary>
    ''' As in the other wrappers, no function code is supported, and every call raises VB error 5
    ''' naming the code.
    ''' </summary>
    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.Umsatzsteuer.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Umsatzsteuer(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
