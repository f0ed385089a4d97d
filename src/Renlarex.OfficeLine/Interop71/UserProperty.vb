' Wraps an engine user-defined field for COM as OLSysIInterop71.UserProperty, and reads and writes
' go through to that field. The Public parameterless constructor lets COM clients create a
' standalone field through the ProgId. The Friend constructor wraps an engine field that already
' exists. Only Name and value can be written; every other property reports the field's definition
' and its WS flags as the engine object holds them.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop71

	<ProgId("OLSysIInterop71.UserProperty")>
	<ComDefaultInterface(GetType(OLSysIInterop71._UserProperty))>
	<ClassInterface(ClassInterfaceType.None)>
	<Guid("0e2097ee-9c5b-4866-97f9-7b102fc351b1")>
	Public Class UserProperty
		Implements OLSysIInterop71.UserProperty

		Public Sub New()
			' Creates an empty engine field, so a COM-created instance has something to delegate
			' to. Its name, value and flags start at the engine field's defaults.
			_realUserProperty = New Renlarex.OfficeLine.Engine.UserDefinedField()
		End Sub

		Friend Sub New(ByVal realUserProperty As Renlarex.OfficeLine.Engine.UserDefinedField)
			_realUserProperty = realUserProperty
		End Sub

		''' <summary>
		''' Assigned in either constructor and never replaced, so all properties act on one engine
		''' field for the wrapper's lifetime.
		''' </summary>
		Private _realUserProperty As Renlarex.OfficeLine.Engine.UserDefinedField

		<ComVisible(False)>
		Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.UserDefinedField
			Get
				Return _realUserProperty
			End Get
		End Property

		Public ReadOnly Property Description As String Implements OLSysIInterop71.UserProperty.Description
			Get
				Return _realUserProperty.Description
			End Get
		End Property

		Public Property Name As String Implements OLSysIInterop71.UserProperty.Name
			Get
				Return _realUserProperty.Name
			End Get
			Set(ByVal value As String)
				' The incoming name goes through HandleString before it reaches the engine field,
				' just as the collection key lookups do.
				HandleString(value)
				_realUserProperty.Name = value
			End Set
		End Property

		Public ReadOnly Property [ReadOnly] As Boolean Implements OLSysIInterop71.UserProperty.[ReadOnly]
			Get
				Return _realUserProperty.IsReadOnly
			End Get
		End Property

		Public ReadOnly Property Size As Integer Implements OLSysIInterop71.UserProperty.Size
			Get
				Return _realUserProperty.Size
			End Get
		End Property

		Public ReadOnly Property DefaultValue As String Implements OLSysIInterop71.UserProperty.DefaultValue
			Get
				Return _realUserProperty.DefaultValue
			End Get
		End Property

		Public ReadOnly Property Nullable As Boolean Implements OLSysIInterop71.UserProperty.Nullable
			Get
				Return _realUserProperty.IsNullable
			End Get
		End Property

		Public Property value As Object Implements OLSysIInterop71.UserProperty.value
			Get
				Return _realUserProperty.Value
			End Get
			Set(ByVal value As Object)
				' The value is passed on as a raw Object without HandleString. Whatever the COM
				' caller sends, including Nothing, goes straight to the engine field's Value
				' setter.
				_realUserProperty.Value = value
			End Set
		End Property

		Public ReadOnly Property IsWSEnabled As Boolean Implements OLSysIInterop71.UserProperty.IsWSEnabled
			Get
				Return _realUserProperty.IsWSEnabled
			End Get
		End Property

		Public ReadOnly Property IsWSVisible As Boolean Implements OLSysIInterop71.UserProperty.IsWSVisible
			Get
				Return _realUserProperty.IsWSVisible
			End Get
		End Property

		Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.UserProperty.vntUniversal71

			' Every function code raises VB error 5.
			Select Case lFunction

				Case Else
					Err.Raise(5, "OLSysIInterop71.UserProperty(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

			End Select

			Return Nothing
		End Function

	End Class

End Namespace
