' Makes an engine Umsatzsteuer object available to COM as OLSysIInterop71.Umsatzsteuer. The flag,
' rate, code and period properties read straight from the engine object on each call. The
' calculation methods pass their amount, period and flag arguments unchanged to the matching
' engine methods, so all tax arithmetic happens in the engine. The currency gets a new wrapper on
' every read. The constructor is Public, so code outside this assembly can also wrap an engine
' object.
Option Explicit On


Imports System.Runtime.InteropServices

Namespace Interop71

	<Guid("67061a39-c24f-4a16-9774-8802c971b35e")>
	<ClassInterface(ClassInterfaceType.None)>
	<ComDefaultInterface(GetType(OLSysIInterop71._Umsatzsteuer))>
	<ProgId("OLSysIInterop71.Umsatzsteuer")>
	Public Class Umsatzsteuer
		Implements OLSysIInterop71.Umsatzsteuer

		Public Sub New(ByVal realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer)
			_realUmsatzsteuer = realUmsatzsteuer
		End Sub

		''' <summary>
		''' Set only by the constructor, and every member reads from it.
		''' </summary>
		Private _realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer


		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Umsatzsteuer
			Get
				Return _realUmsatzsteuer
			End Get
		End Property

		Public ReadOnly Property bAnzahlungsrechnung As Boolean Implements OLSysIInterop71.Umsatzsteuer.bAnzahlungsrechnung
			Get
				Return _realUmsatzsteuer.IsAnzahlungsrechnung
			End Get
		End Property

		Public ReadOnly Property bIstIstVersteuerung As Boolean Implements OLSysIInterop71.Umsatzsteuer.bIstIstVersteuerung
			Get
				Return _realUmsatzsteuer.IsIstVersteuerung
			End Get
		End Property

		Public ReadOnly Property bZM As Boolean Implements OLSysIInterop71.Umsatzsteuer.bZM
			Get
				Return _realUmsatzsteuer.IsZM
			End Get
		End Property

		Public ReadOnly Property cSteuersatz As Decimal Implements OLSysIInterop71.Umsatzsteuer.cSteuersatz
			Get
				Return _realUmsatzsteuer.Steuersatz
			End Get
		End Property

		Public ReadOnly Property lGueltigAb As Integer Implements OLSysIInterop71.Umsatzsteuer.lGueltigAb
			Get
				Return _realUmsatzsteuer.GueltigAbPeriode
			End Get
		End Property

		Public ReadOnly Property nAltBuchenAuf As Short Implements OLSysIInterop71.Umsatzsteuer.nAltBuchenAuf
			Get
				Return _realUmsatzsteuer.AltBuchenAuf
			End Get
		End Property

		Public ReadOnly Property nAltBuchenVariante As Short Implements OLSysIInterop71.Umsatzsteuer.nAltBuchenVariante
			Get
				Return _realUmsatzsteuer.AltBuchenVariante
			End Get
		End Property

		Public ReadOnly Property nSteuerberechnung As Short Implements OLSysIInterop71.Umsatzsteuer.nSteuerberechnung
			Get
				Return _realUmsatzsteuer.Steuerberechnung
			End Get
		End Property

		Public ReadOnly Property nSteuercode As Short Implements OLSysIInterop71.Umsatzsteuer.nSteuercode
			Get
				Return _realUmsatzsteuer.Steuercode
			End Get
		End Property

		Public ReadOnly Property nSteuertyp As Short Implements OLSysIInterop71.Umsatzsteuer.nSteuertyp
			Get
				Return _realUmsatzsteuer.Steuertyp
			End Get
		End Property

		Public ReadOnly Property oWKz As OLSysIInterop71.Waehrung Implements OLSysIInterop71.Umsatzsteuer.oWKz
			Get
				' The engine currency is read once into a local, so the Nothing check and the
				' wrapping use the same object. A new Waehrung wrapper is created on every read,
				' so two reads return distinct COM objects for one engine currency.
				Dim realWaehrung = _realUmsatzsteuer.Waehrung
				If realWaehrung Is Nothing Then
					Return Nothing
				Else
					Return New Waehrung(realWaehrung)
				End If
			End Get
		End Property

		''' <summary>
		''' bCalcEuErwerb defaults to False when a COM caller omits it. The gross amount, period and
		''' flag go unchanged to GetSteuerBrutto, and the engine's result is returned as it is.
		''' </summary>
		Public Function cSteuerBrutto(
									  ByVal cBrutto As Decimal,
									  ByVal lPeriode As Integer,
									  Optional ByVal bCalcEuErwerb As Boolean = False) _
							  As Decimal _
																 Implements OLSysIInterop71.Umsatzsteuer.cSteuerBrutto
			Return _realUmsatzsteuer.GetSteuerBrutto(cBrutto, lPeriode, bCalcEuErwerb)
		End Function

		''' <summary>
		''' Mirror of cSteuerBrutto, starting from the net amount. It uses the same default of False
		''' for the flag and forwards everything unchanged to GetSteuerNetto.
		''' </summary>
		Public Function cSteuerNetto(
									 ByVal cNetto As Decimal,
									 ByVal lPeriode As Integer,
									 Optional ByVal bCalcEuErwerb As Boolean = False) _
							 As Decimal _
																Implements OLSysIInterop71.Umsatzsteuer.cSteuerNetto
			Return _realUmsatzsteuer.GetSteuerNetto(cNetto, lPeriode, bCalcEuErwerb)
		End Function

		''' <summary>
		''' Both periods are forwarded in their declared order, document period first and booking
		''' period second. Swapping them at the call site changes which period the engine treats as
		''' which.
		''' </summary>
		Public Function nSteuercodeEval(
										ByVal lBelegperiode As Integer,
										ByVal lBuchungsperiode As Integer) _
								As Short _
																  Implements OLSysIInterop71.Umsatzsteuer.nSteuercodeEval
			Return _realUmsatzsteuer.GetSteuercode(lBelegperiode, lBuchungsperiode)
		End Function

		''' <summary>
		''' Counterpart of the cSteuersatz property that takes a period. The engine resolves the
		''' rate for the period given.
		''' </summary>
		Public Function cSteuersatzPeriode(ByVal lPeriode As Integer) As Decimal Implements OLSysIInterop71.Umsatzsteuer.cSteuersatzPeriode
			Return _realUmsatzsteuer.GetSteuersatz(lPeriode)
		End Function

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.Umsatzsteuer.vntUniversal71

			' Every function code raises VB error 5, which names the code.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.Umsatzsteuer(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
