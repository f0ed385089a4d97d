' Exposes the engine's currency collection to COM as OLSysIInterop71.WaehrungCollection on top of
' VBCollectionBase. The protected overrides give the base class the engine collection's
' enumerator, string-keyed items and list. The shadowing COM members for enumeration, Count and
' Item delegate back to the base class. Exists asks the engine collection directly. The
' constructor is Friend, so only code in this assembly creates the wrapper.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ComDefaultInterface(GetType(OLSysIInterop71._WaehrungCollection))>
	<ClassInterface(ClassInterfaceType.None)>
	<Guid("820f31bc-0d45-4247-90d1-dcd6009c8485")>
	<ProgId("OLSysIInterop71.WaehrungCollection")>
	Public Class WaehrungCollection
		Inherits VBCollectionBase(Of Waehrung, Renlarex.OfficeLine.Engine.Waehrung)

		Implements OLSysIInterop71.WaehrungCollection

		Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection)
			_realCollection = realCollection
		End Sub

		Private _realCollection As Renlarex.OfficeLine.Engine.WaehrungCollection

		''' <summary>
		''' Fills both the COM GetEnumerator1 slot and IEnumerable.GetEnumerator, so both kinds of
		''' iteration use the base class enumerator.
		''' </summary>
		Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71.WaehrungCollection.GetEnumerator1, System.Collections.IEnumerable.GetEnumerator
			Return MyBase.GetEnumerator()
		End Function

		''' <summary>
		''' Second COM name for enumeration. It forwards to GetEnumerator1.
		''' </summary>
		Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop71.WaehrungCollection.GetEnumerator
			Return GetEnumerator1()
		End Function

		Public Shadows Function Count() As Integer Implements OLSysIInterop71.WaehrungCollection.Count
			' The count comes from the base class's nCount.
			Return nCount()
		End Function

		Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.Waehrung _
																   Implements OLSysIInterop71.WaehrungCollection.Item
			Get
				Return MyBase.Item(index)
			End Get
		End Property

		Public Shadows Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop71.WaehrungCollection.Exists
			HandleString(sKey)
			' The key string, after HandleString, is checked directly against the engine
			' collection.
			Return _realCollection.Contains(sKey)
		End Function

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.WaehrungCollection
			Get
				Return _realCollection
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
			Get
				Return _realCollection.GetEnumerator()
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Renlarex.OfficeLine.Engine.Waehrung
			Get
				HandleString(key)
				' The string key goes unchanged to the engine indexer.
				Return _realCollection.Item(key)
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Renlarex.OfficeLine.Engine.Waehrung)
			Get
				' Returns the engine collection itself, so no copy is made here.
				Return _realCollection
			End Get
		End Property

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object _
																	Implements OLSysIInterop71.WaehrungCollection.vntUniversal71

			' Every function code raises VB error 5, which names the code.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.WaehrungCollection(vntUniversal)",
							  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
