' Presents an engine currency to COM as OLSysIInterop71.Waehrung. Classification checks, rounding,
' rate reads and writes, and amount conversion are all forwarded to the engine object. Methods
' that take a second currency unwrap it through GetInternalWaehrung, so they accept only this
' class's own wrappers or Nothing. The engine's QueryRate event is handled through WithEvents and
' raised again as a COM event with a ByRef rate. A COM client can therefore supply a rate the
' engine asks for. The amount-in-letters text comes from a shared engine method and does not
' depend on the wrapped currency.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ProgId("OLSysIInterop71.Waehrung")>
	<Guid("493ff56e-c084-44df-a160-9f8333f1b5bf")>
	<ComDefaultInterface(GetType(OLSysIInterop71._Waehrung))>
	<ComSourceInterfaces(GetType(OLSysIInterop71.__Waehrung))>
	<ClassInterface(ClassInterfaceType.None)>
	Public Class Waehrung
		Implements OLSysIInterop71.Waehrung

		Public Sub New(ByVal realWaehrung As Renlarex.OfficeLine.Engine.Waehrung)
			_realWaehrung = realWaehrung
		End Sub

		''' <summary>
		''' WithEvents connects the QueryRate handler below as soon as the constructor assigns this
		''' field.
		''' </summary>
		Private WithEvents _realWaehrung As Renlarex.OfficeLine.Engine.Waehrung

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Waehrung
			Get
				Return _realWaehrung
			End Get
		End Property

		Public Function bConvertible(
									 ByVal lPeriode As Integer,
									 ByVal oCurrency As OLSysIInterop71.Waehrung) _
							 As Boolean _
																Implements OLSysIInterop71.Waehrung.bConvertible
			' The other currency is unwrapped first. Nothing stays Nothing and is passed on to the
			' engine as it is.
			Return _realWaehrung.IsConvertible(lPeriode, GetInternalWaehrung(oCurrency))
		End Function

		Public Function bEUR() As Boolean Implements OLSysIInterop71.Waehrung.bEUR
			Return _realWaehrung.IsEUR
		End Function

		Public Function bEURCompatible(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop71.Waehrung.bEURCompatible
			Return _realWaehrung.IsEURCompatible(lPeriode)
		End Function

		''' <summary>
		''' Takes a year-level period value, as bFw also does, while the Compatible checks take a
		''' period.
		''' </summary>
		Public Function bEw(ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop71.Waehrung.bEw
			Return _realWaehrung.IsEigenwaehrung(lPeriodeJahr)
		End Function

		Public Function bEwCompatible(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop71.Waehrung.bEwCompatible
			Return _realWaehrung.IsEigenwaehrungCompatible(lPeriode)
		End Function

		Public Function bFloating(
								  ByVal lPeriode As Integer,
								  ByVal oCurrency As OLSysIInterop71.Waehrung) _
						  As Boolean _
																 Implements OLSysIInterop71.Waehrung.bFloating
			' Same unwrapping of the other currency as bConvertible, followed by the engine's
			' IsFloating.
			Return _realWaehrung.IsFloating(lPeriode, GetInternalWaehrung(oCurrency))
		End Function

		Public Function bFw(ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop71.Waehrung.bFw
			Return _realWaehrung.IsFremdwaehrung(lPeriodeJahr)
		End Function

		Public Function bFwFloating(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop71.Waehrung.bFwFloating
			Return _realWaehrung.IsFloatingFremdwaehrung(lPeriode)
		End Function

		Public Function cCalcBetrag(
									ByVal nManID As Short,
									ByVal lPeriode As Integer,
									ByVal cBetrag As Decimal,
									ByVal dRate As Double,
									ByVal oCurrency As OLSysIInterop71.Waehrung,
									ByVal nDecimals As Short) _
							As Decimal _
																   Implements OLSysIInterop71.Waehrung.cCalcBetrag
			' All arguments go to the engine unchanged except the second currency, which is
			' unwrapped. nDecimals is forwarded without any check here.
			Return _realWaehrung.CalculateBetrag(nManID, lPeriode, cBetrag, dRate, GetInternalWaehrung(oCurrency), nDecimals)
		End Function

		Public Function cRound(ByVal cValue As Decimal) As Decimal Implements OLSysIInterop71.Waehrung.cRound
			Return _realWaehrung.Round(cValue)
		End Function


		Public Function cRoundCash(ByVal cValue As Decimal) As Decimal Implements OLSysIInterop71.Waehrung.cRoundCash
			' Cash rounding is a separate engine call from the plain Round used by cRound.
			Return _realWaehrung.RoundCash(cValue)
		End Function

		Public ReadOnly Property cRundung As Decimal Implements OLSysIInterop71.Waehrung.cRundung
			Get
				Return _realWaehrung.Rundung
			End Get
		End Property

		Public Function dCalcRate(
								  ByVal lPeriode As Integer,
								  ByVal cBetragA As Decimal,
								  ByVal cBetragB As Decimal,
								  Optional ByVal oCurrency As OLSysIInterop71.Waehrung = Nothing) _
					  As Double _
																 Implements OLSysIInterop71.Waehrung.dCalcRate
			' With no second currency, the three-argument engine overload is used instead of
			' passing Nothing to the four-argument one. For example, dCalcRate(p, 100, 120) calls
			' CalulateRate(p, 100, 120).
			If oCurrency Is Nothing Then
				Return _realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB)
			Else
				Return _realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB, GetInternalWaehrung(oCurrency))
			End If
		End Function

		Public Function dRateInfo(ByVal lPeriode As Integer, ByVal dRate As Double) As Double Implements OLSysIInterop71.Waehrung.dRateInfo
			Return _realWaehrung.GetRateNotierung(lPeriode, dRate)
		End Function

		Public ReadOnly Property lBeitritt As Integer Implements OLSysIInterop71.Waehrung.lBeitritt
			Get
				Return _realWaehrung.Beitritt
			End Get
		End Property

		Public Function nBezug(ByVal lPeriode As Integer) As Integer Implements OLSysIInterop71.Waehrung.nBezug
			Return _realWaehrung.GetBezug(lPeriode)
		End Function

		Public ReadOnly Property nNks As Integer Implements OLSysIInterop71.Waehrung.nNks
			Get
				Return _realWaehrung.Nachkommastellen
			End Get
		End Property

		''' <summary>
		''' Interop-Version der Funktion ermittelt den von Benutzer eingegebenen Kurs.
		''' </summary>
		Public Shadows Event QueryRate(
									   ByVal lPeriode As Integer,
									   ByVal nMode As Short,
									   ByRef dRate As Double)

		''' <summary>
		''' Private event that fills the QueryRate slot required by the __Waehrung_Event source
		''' interface.
		''' </summary>
		Private Event QueryRate1 As OLSysIInterop71.__Waehrung_QueryRateEventHandler Implements OLSysIInterop71.__Waehrung_Event.QueryRate

		''' <summary>
		''' Handler for the engine's QueryRate event. eventArgs.Value is passed to the ByRef dRate,
		''' so VB copies it back after the event. A rate that a COM handler writes to dRate
		''' therefore ends up in eventArgs.Value. For example, a handler that sets dRate = 1.1
		''' leaves eventArgs.Value at 1.1.
		''' </summary>
		Private Shadows Sub _realObject_QueryRate(ByVal sender As Object, ByVal eventArgs As Renlarex.OfficeLine.Engine.QueryRateEventArgs) _
			Handles _realWaehrung.QueryRate
			RaiseEvent QueryRate(eventArgs.Periode, eventArgs.Mode, eventArgs.Value)
		End Sub

		Public Function sAmountInLetters(ByVal cAmount As Decimal) As String _
															 Implements OLSysIInterop71.Waehrung.sAmountInLetters
			' Shared engine call, so the result depends only on cAmount and not on this wrapper's
			' currency.
			Return Renlarex.OfficeLine.Engine.Waehrung.GetAmountInLetters(cAmount)
		End Function

		Public Function sRate(ByVal lPeriode As Integer, ByVal dRate As Double) As String Implements OLSysIInterop71.Waehrung.sRate
			Return _realWaehrung.GetRateInfo(lPeriode, dRate)
		End Function

		Public ReadOnly Property sWkz As String Implements OLSysIInterop71.Waehrung.sWkz
			Get
				Return _realWaehrung.Wkz
			End Get
		End Property

		Public Function sWkzRate(ByVal lPeriode As Integer) As String Implements OLSysIInterop71.Waehrung.sWkzRate
			Return _realWaehrung.GetWkzRate(lPeriode)
		End Function

		''' <summary>
		''' Get and Set both pass the Mandant number, period and mode through unchanged. The
		''' WaehrungEnums mode reaches the engine as it is.
		''' </summary>
		Public Property dRate(
							  ByVal nManID As Short,
							  ByVal lPeriode As Integer,
							  ByVal nMode As OLSysIInterop71.WaehrungEnums) _
				  As Double _
																 Implements OLSysIInterop71.Waehrung.dRate
			Get
				Return _realWaehrung.GetRate(nManID, lPeriode, nMode)
			End Get
			Set(ByVal value As Double)
				_realWaehrung.SetRate(nManID, lPeriode, nMode, value)
			End Set
		End Property

		Public Function dUmrechnungEw(
									  ByVal nManID As Short,
									  ByVal lPeriodeJahr As Integer,
									  ByVal nMode As OLSysIInterop71.WaehrungEnums) _
							  As Double _
																 Implements OLSysIInterop71.Waehrung.dUmrechnungEw
			' Takes a year-level period value like bEw and forwards all three arguments unchanged.
			Return _realWaehrung.UmrechnungskursZurEigenwaehrung(nManID, lPeriodeJahr, nMode)
		End Function

		''' <summary>
		''' Converts a COM currency argument back to the engine object. Nothing maps to Nothing. Any
		''' object that is not this Waehrung class fails the cast with InvalidCastException.
		''' </summary>
		Friend Shared Function GetInternalWaehrung(ByVal oCurrency As OLSysIInterop71.Waehrung) As Renlarex.OfficeLine.Engine.Waehrung

			If oCurrency Is Nothing Then
				Return Nothing
			Else
				Return CType(oCurrency, Waehrung).GetRealObject
			End If
		End Function

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object _
																   Implements OLSysIInterop71.Waehrung.vntUniversal71

			' Every function code raises VB error 5.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.Waehrung(vntUniversal)",
							  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
