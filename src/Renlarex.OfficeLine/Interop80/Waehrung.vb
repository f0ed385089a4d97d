' Wraps an engine currency for COM. Query, rounding and rate calls are forwarded to the engine
' object, and the engine's QueryRate event is forwarded to COM event sinks. Methods that take a
' second currency accept any OLSysIInterop80.Waehrung but unwrap it with GetInternalWaehrung, so
' the argument must be an instance of this class or Nothing. The dRate property reads through
' GetRate and writes through SetRate, so an assignment from COM changes the engine rate for the
' given nManID, period and mode.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Engine

Namespace Interop80
''' <summary>
''' ComSourceInterfaces publishes __Waehrung as the outgoing interface, so COM clients can connect
''' handlers to the events this class raises.
''' </summary>
<ProgId("OLSysIInterop80.Waehrung"), Guid("990c97fc-5e66-4d09-acbf-7294092ed0b9"), ComDefaultInterface(GetType(OLSysIInterop80._Waehrung)), ComSourceInterfaces(GetType(OLSysIInterop80.__Waehrung)), ClassInterface(ClassInterfaceType.None)>
Public Class Waehrung
    Implements OLSysIInterop80.Waehrung

    ''' <summary>
    ''' WithEvents makes the Handles clause below subscribe to the engine currency's QueryRate event
    ''' whenever this field is assigned.
    ''' </summary>
    Private WithEvents _realWaehrung As Renlarex.OfficeLine.Engine.Waehrung

    Sub New(ByVal realWaehrung As Renlarex.OfficeLine.Engine.Waehrung)
        Me._realWaehrung = realWaehrung
    End Sub

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject As Renlarex.OfficeLine.Engine.Waehrung
        Get
            Return Me._realWaehrung
        End Get
    End Property

    Public Function bConvertible(lPeriode As Integer, oCurrency As OLSysIInterop80.Waehrung) As Boolean Implements OLSysIInterop80.Waehrung.bConvertible
        ' GetInternalWaehrung turns the COM currency argument into its engine object, or into
        ' Nothing when no currency is passed.
        Return Me._realWaehrung.IsConvertible(lPeriode, GetInternalWaehrung(oCurrency))
    End Function

    Public Function bEUR() As Boolean Implements OLSysIInterop80.Waehrung.bEUR
        Return Me._realWaehrung.IsEUR
    End Function

    Public Function bEURCompatible(lPeriode As Integer) As Boolean Implements OLSysIInterop80.Waehrung.bEURCompatible
        Return Me._realWaehrung.IsEURCompatible(lPeriode)
    End Function

    Public Function bEw(lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop80.Waehrung.bEw
        Return Me._realWaehrung.IsEigenwaehrung(lPeriodeJahr)
    End Function

    Public Function bEwCompatible(lPeriode As Integer) As Boolean Implements OLSysIInterop80.Waehrung.bEwCompatible
        Return Me._realWaehrung.IsEigenwaehrungCompatible(lPeriode)
    End Function

    Public Function bFloating(lPeriode As Integer, oCurrency As OLSysIInterop80.Waehrung) As Boolean Implements OLSysIInterop80.Waehrung.bFloating
        Return Me._realWaehrung.IsFloating(lPeriode, GetInternalWaehrung(oCurrency))
    End Function

    Public Function bFw(lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop80.Waehrung.bFw
        Return Me._realWaehrung.IsFremdwaehrung(lPeriodeJahr)
    End Function

    Public Function bFwFloating(lPeriode As Integer) As Boolean Implements OLSysIInterop80.Waehrung.bFwFloating
        Return Me._realWaehrung.IsFloatingFremdwaehrung(lPeriode)
    End Function

    Public Function cCalcBetrag(nManID As Short, lPeriode As Integer, cBetrag As Decimal, dRate As Double, oCurrency As OLSysIInterop80.Waehrung, nDecimals As Short) As Decimal Implements OLSysIInterop80.Waehrung.cCalcBetrag
        Return Me._realWaehrung.CalculateBetrag(nManID, lPeriode, cBetrag, dRate, GetInternalWaehrung(oCurrency), nDecimals)
    End Function

    Public Function cRound(cValue As Decimal) As Decimal Implements OLSysIInterop80.Waehrung.cRound
        Return Me._realWaehrung.Round(cValue)
    End Function

    Public Function cRoundCash(cValue As Decimal) As Decimal Implements OLSysIInterop80.Waehrung.cRoundCash
        Return Me._realWaehrung.RoundCash(cValue)
    End Function

    Public ReadOnly Property cRundung As Decimal Implements OLSysIInterop80.Waehrung.cRundung
        Get
            Return Me._realWaehrung.Rundung
        End Get
    End Property

    Public Function dCalcRate(lPeriode As Integer, cBetragA As Decimal, cBetragB As Decimal, Optional oCurrency As OLSysIInterop80.Waehrung = Nothing) As Double Implements OLSysIInterop80.Waehrung.dCalcRate
        If oCurrency Is Nothing Then
            ' Without a second currency, the three-argument engine overload is called instead of
            ' passing Nothing to the four-argument one.
            Return Me._realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB)
        Else
            Return Me._realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB, GetInternalWaehrung(oCurrency))
        End If
    End Function

    Public Function dRateInfo(lPeriode As Integer, dRate As Double) As Double Implements OLSysIInterop80.Waehrung.dRateInfo
        Return Me._realWaehrung.GetRateNotierung(lPeriode, dRate)
    End Function

    Public ReadOnly Property lBeitritt As Integer Implements OLSysIInterop80.Waehrung.lBeitritt
        Get
            Return Me._realWaehrung.Beitritt
        End Get
    End Property

    Public Function nBezug(lPeriode As Integer) As Integer Implements OLSysIInterop80.Waehrung.nBezug
        Return Me._realWaehrung.GetBezug(lPeriode)
    End Function

    Public ReadOnly Property nNks As Integer Implements OLSysIInterop80.Waehrung.nNKS
        Get
            Return Me._realWaehrung.Nachkommastellen
        End Get
    End Property

    Public Event QueryRate(lPeriode As Integer, nMode As Short, ByRef dRate As Double)

    Public Function sAmountInLetters(cAmount As Decimal) As String Implements OLSysIInterop80.Waehrung.sAmountInLetters
        ' Calls a Shared engine method, so the text depends only on cAmount and not on this
        ' currency instance.
        Return Renlarex.OfficeLine.Engine.Waehrung.GetAmountInLetters(cAmount)
    End Function

    Public Function sRate(lPeriode As Integer, dRate As Double) As String Implements OLSysIInterop80.Waehrung.sRate
        Return Me._realWaehrung.GetRateInfo(lPeriode, dRate)
    End Function

    Public ReadOnly Property sWkz As String Implements OLSysIInterop80.Waehrung.sWkz
        Get
            Return Me._realWaehrung.Wkz
        End Get
    End Property

    Public Function sWkzRate(lPeriode As Integer) As String Implements OLSysIInterop80.Waehrung.sWkzRate
        Return Me._realWaehrung.GetWkzRate(lPeriode)
    End Function

    ''' <summary>
    ''' A parameterized property. Reading calls GetRate and assigning calls SetRate with the same
    ''' nManID, period and mode, so a read after a write with the same three arguments goes to the
    ''' same engine key.
    ''' </summary>
    Public Property dRate(nManID As Short, lPeriode As Integer, nMode As OLSysIInterop80.WaehrungEnums) As Double Implements OLSysIInterop80.Waehrung.dRate
        Get
            Return Me._realWaehrung.GetRate(nManID, lPeriode, nMode)
        End Get
        Set(value As Double)
            Me._realWaehrung.SetRate(nManID, lPeriode, nMode, value)
        End Set
    End Property

    Public Function dUmrechnungEw(nManID As Short, lPeriodeJahr As Integer, nMode As OLSysIInterop80.WaehrungEnums) As Double Implements OLSysIInterop80.Waehrung.dUmrechnungEw
        Return Me._realWaehrung.UmrechnungskursZurEigenwaehrung(nManID, lPeriodeJahr, nMode)
    End Function

#Region "Hilfsfunktionen"

    ''' <summary>
    ''' Nothing passes through as Nothing. Any other argument is DirectCast to this class, so a
    ''' foreign implementation of the COM interface raises InvalidCastException.
    ''' </summary>
    Friend Shared Function GetInternalWaehrung(oCurrency As OLSysIInterop80.Waehrung) As Renlarex.OfficeLine.Engine.Waehrung
        If oCurrency Is Nothing Then Return Nothing
        Return DirectCast(oCurrency, Waehrung).GetRealObject
    End Function

#End Region

    ''' <summary>
    ''' Re-raises the engine event with its period, mode and value. If QueryRateEventArgs.Value is
    ''' writable, VB copies the dRate a handler sets back into it when RaiseEvent returns, which
    ''' lets a COM sink answer the engine's rate query. Mode is narrowed to Short implicitly, since
    ''' Option Strict is not on in this file.
    ''' </summary>
    Private Sub _realObject_QueryRate(sender As Object, eventArgs As QueryRateEventArgs) Handles _realWaehrung.QueryRate
        RaiseEvent QueryRate(eventArgs.Periode, eventArgs.Mode, eventArgs.Value)
    End Sub

    Private Event QueryRate1(lPeriode As Integer, nMode As Short, ByRef dRate As Double) Implements OLSysIInterop80.__Waehrung_Event.QueryRate

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.Waehrung.vntUniversal80
        ' No function codes are supported; every call raises VB error 5 naming the code.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Waehrung(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
