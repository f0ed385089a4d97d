' Exposes the engine's user-defined field collection to COM as
' OLSysIInterop71.UserPropertyCollection on top of VBCollectionBase. The three protected overrides
' hand the base class the engine collection's enumerator, keyed items and list. The shadowing
' public members for enumeration, Count and Item delegate to the base. Exists and Clone go to the
' engine collection directly. Unlike the period collection, keys are used as plain strings, and
' the constructor is Public.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ComDefaultInterface(GetType(OLSysIInterop71._UserPropertyCollection))>
	<ClassInterface(ClassInterfaceType.None)>
	<Guid("fccf49f6-5b57-4650-90ea-2abaeb07fecb")>
	<ProgId("OLSysIInterop71.UserPropertyCollection")>
	Public Class UserPropertyCollection
		Inherits VBCollectionBase(Of UserProperty, Renlarex.OfficeLine.Engine.UserDefinedField)

		Implements OLSysIInterop71.UserPropertyCollection

		Public Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection)
			_realCollection = realCollection
		End Sub

		Private _realCollection As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection

		''' <summary>
		''' Fills both the COM GetEnumerator1 slot and IEnumerable.GetEnumerator, so .NET and COM
		''' iteration share the base class enumerator.
		''' </summary>
		Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71.UserPropertyCollection.GetEnumerator1, System.Collections.IEnumerable.GetEnumerator
			Return MyBase.GetEnumerator()
		End Function

		''' <summary>
		''' Second COM name for enumeration. It forwards to GetEnumerator1 so both names behave the
		''' same.
		''' </summary>
		Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop71.UserPropertyCollection.GetEnumerator
			Return GetEnumerator1()
		End Function

		Public Shadows Function Count() As Integer Implements OLSysIInterop71.UserPropertyCollection.Count
			' The count comes from the base class's nCount and is not read from the engine
			' collection here.
			Return nCount()
		End Function

		Public Shadows ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.UserProperty _
																   Implements OLSysIInterop71.UserPropertyCollection.Item
			Get
				Return MyBase.Item(index)
			End Get
		End Property

		Public Shadows Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop71.UserPropertyCollection.Exists
			HandleString(sKey)
			' The key string, after HandleString, goes straight to the engine collection's
			' Contains.
			Return _realCollection.Contains(sKey)
		End Function

		Public Function Clone() As OLSysIInterop71.UserPropertyCollection Implements OLSysIInterop71.UserPropertyCollection.Clone
			' Whatever the engine collection's Clone returns is wrapped in a fresh wrapper, so the
			' caller gets a separate COM object.
			Return New UserPropertyCollection(_realCollection.Clone)
		End Function

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection
			Get
				Return _realCollection
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
			Get
				Return _realCollection.GetEnumerator()
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Renlarex.OfficeLine.Engine.UserDefinedField
			Get
				HandleString(key)
				' The string key is used as is for the engine indexer, with no conversion to
				' another key type.
				Return _realCollection.Item(key)
			End Get
		End Property

		Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Renlarex.OfficeLine.Engine.UserDefinedField)
			Get
				' Returns the engine collection itself, so no copy is made here.
				Return _realCollection
			End Get
		End Property

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object _
																	Implements OLSysIInterop71.UserPropertyCollection.vntUniversal71

			' Every function code raises VB error 5, which names the code.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.UserPropertyCollection(vntUniversal)",
							  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
