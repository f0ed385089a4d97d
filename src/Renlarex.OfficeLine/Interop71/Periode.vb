' Wraps an engine period for COM clients under the OLSysIInterop71.Periode interface. Every
' property reads the wrapped engine period at the moment it is called, so this wrapper stores
' nothing but the reference. Only code inside the assembly can build one, because the constructor
' is Friend. GetRealObject is hidden from COM and gives .NET code the engine object back.
' vntUniversal71 is the interface's generic entry point and accepts no function code.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ClassInterface(ClassInterfaceType.None)>
	<Guid("0efb204d-4385-41e5-b18f-60140992b621")>
	<ComDefaultInterface(GetType(OLSysIInterop71._Periode))>
	<ProgId("OLSysIInterop71.Periode")>
	Public Class Periode
		Implements OLSysIInterop71.Periode

		Friend Sub New(ByVal realPeriode As Renlarex.OfficeLine.Engine.Periode)
			_realPeriode = realPeriode
		End Sub

		''' <summary>
		''' Set once by the constructor and never reassigned. If Nothing were passed in, every
		''' property below would throw a NullReferenceException.
		''' </summary>
		Private _realPeriode As Renlarex.OfficeLine.Engine.Periode

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Periode
			Get
				Return _realPeriode
			End Get
		End Property

		Public ReadOnly Property bBeginnIsValidDate As Boolean Implements OLSysIInterop71.Periode.bBeginnIsValidDate
			Get
				Return _realPeriode.BeginnIsValidDate
			End Get
		End Property

		Public ReadOnly Property bGesperrt() As Boolean Implements OLSysIInterop71.Periode.bGesperrt
			Get
				Return _realPeriode.IsGesperrt
			End Get
		End Property

		Public ReadOnly Property dtBeginn As Date Implements OLSysIInterop71.Periode.dtBeginn
			Get
				Return _realPeriode.Beginn
			End Get
		End Property

		Public ReadOnly Property lPeriode() As Integer Implements OLSysIInterop71.Periode.lPeriode
			Get
				' Unwraps the engine's PeriodenWert to its plain Integer Value, because COM
				' callers receive only the number.
				Return _realPeriode.PeriodenWert.Value
			End Get
		End Property

		Public ReadOnly Property nJahr() As Short Implements OLSysIInterop71.Periode.nJahr
			Get
				Return _realPeriode.Jahr
			End Get
		End Property

		Public ReadOnly Property nPeriode() As Short Implements OLSysIInterop71.Periode.nPeriode
			Get
				Return _realPeriode.PeriodeImJahr
			End Get
		End Property

		Public ReadOnly Property sBezeichnungJahr() As String Implements OLSysIInterop71.Periode.sBezeichnungJahr
			Get
				Return _realPeriode.BezeichnungJahr
			End Get
		End Property

		Public ReadOnly Property sBezeichnungKurz As String Implements OLSysIInterop71.Periode.sBezeichnungKurz
			Get
				Return _realPeriode.BezeichnungKurz
			End Get
		End Property

		Public ReadOnly Property sBezeichnungPeriode() As String Implements OLSysIInterop71.Periode.sBezeichnungPeriode
			Get
				Return _realPeriode.BezeichnungPeriode
			End Get
		End Property

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.Periode.vntUniversal71

			' No case is handled, so every function code falls into Case Else. It raises VB error
			' 5 (invalid procedure call or argument) and puts the code in the message.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.Periode(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
