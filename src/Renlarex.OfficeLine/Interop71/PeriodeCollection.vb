' Exposes the engine's period collection to COM as OLSysIInterop71.PeriodeCollection, built on the
' generic VBCollectionBase. The base class gets the engine collection through three protected
' overrides: one for the enumerator, one for keyed lookup and one for the list. The public COM
' members shadow the base members and delegate back to them. Exists bypasses the base class and
' asks the engine collection directly. Keyed lookup converts the string key to a PeriodenWert
' before it indexes the engine collection.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ComDefaultInterface(GetType(OLSysIInterop71._PeriodeCollection))>
	<ClassInterface(ClassInterfaceType.None)>
	<Guid("36d82e34-cdfe-4cf9-9e32-738f0a38c176")>
	<ProgId("OLSysIInterop71.PeriodeCollection")>
	Public Class PeriodeCollection
		Inherits VBCollectionBase(Of Periode, Renlarex.OfficeLine.Engine.Periode)

		Implements OLSysIInterop71.PeriodeCollection

		Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection)
			_realCollection = realCollection
		End Sub

		Private _realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection

		''' <summary>
		''' Fills both the COM GetEnumerator1 slot and IEnumerable.GetEnumerator, so For Each from
		''' .NET and from COM both end at the base class enumerator.
		''' </summary>
		Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71.PeriodeCollection.GetEnumerator1, System.Collections.IEnumerable.GetEnumerator
			Return MyBase.GetEnumerator()
		End Function

		''' <summary>
		''' Second COM name for enumeration. It routes through GetEnumerator1, so both names share
		''' one enumerator source.
		''' </summary>
		Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop71.PeriodeCollection.GetEnumerator
			Return GetEnumerator1()
		End Function

		Public Shadows Function Count() As Integer Implements OLSysIInterop71.PeriodeCollection.Count
			' The count comes from the base class, which reads it from the list supplied by
			' GetRealList.
			Return nCount()
		End Function

		Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.Periode Implements OLSysIInterop71.PeriodeCollection.Item
			Get
				Return MyBase.Item(index)
			End Get
		End Property

		Public Shadows Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop71.PeriodeCollection.Exists
			' Contains receives the key string as given, whereas item lookup converts the key to
			' PeriodenWert first.
			HandleString(sKey)
			Return _realCollection.Contains(sKey)
		End Function

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.PeriodenCollection
			Get
				Return _realCollection
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
			Get
				Return _realCollection.GetEnumerator()
			End Get
		End Property

		''' <summary>
		''' The key is converted with CType to PeriodenWert before indexing, so the engine
		''' collection is looked up by period value and not by text.
		''' </summary>
		Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Renlarex.OfficeLine.Engine.Periode
			Get
				HandleString(key)
				Return _realCollection(CType(key, Renlarex.OfficeLine.Shared.PeriodenWert))
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Renlarex.OfficeLine.Engine.Periode)
			Get
				' Returns the engine collection itself, so no copy is made here.
				Return _realCollection
			End Get
		End Property

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.PeriodeCollection.vntUniversal71

			' Every function code raises VB error 5, which names the code.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71._PeriodeCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
