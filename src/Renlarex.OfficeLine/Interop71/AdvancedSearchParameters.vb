Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop71
<Guid("be3c1991-1f79-4e41-bd5a-1ff3308a7dc5"), ProgId("OLSysIInterop71.AdvancedSearchParams"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._AdvancedSearchParams))>
Public Class AdvancedSearchParameters
	Implements OLSysIInterop71.AdvancedSearchParams

	''' <summary>
	''' Stays Nothing after the parameterless constructor until bCreate succeeds, so GetRealObject
	''' returns Nothing until then.
	''' </summary>
	Private _realObject As AdvancedSearchParameterCollection

	Private _errorMessage As String = String.Empty

	Public Sub New()
	End Sub

	Public Sub New(ByVal realObject As AdvancedSearchParameterCollection)
		_realObject = realObject
	End Sub

	''' <summary>
	''' Gib die realen Suchparameter zurück.
	''' </summary>
	<ComVisible(False)>
	Public ReadOnly Property GetRealObject As AdvancedSearchParameterCollection
		Get
			Return _realObject
		End Get
	End Property

	''' <summary>
	''' Gib dir letzte Fehlermeldung zurück.
	''' </summary>
	Public ReadOnly Property sError As String Implements OLSysIInterop71._AdvancedSearchParams.sError
		Get
			Return _errorMessage
		End Get
	End Property

	''' <summary>
	''' Erstelle neue Suchparameter für eine Suchdefinition.
	''' </summary>
	''' <param name="text">Nach was gesucht wird.</param>
	''' <param name="definition">In welcher Definition gesucht werden soll.</param>
	''' <param name="minLength">Minimale Länge des Suchbegriff.</param>
	''' <returns>
	''' True wenn die Parameter erfolgreich erstellt wurden, ansonsten False und im <see cref="AdvancedSearchParameters.sError" />
	''' ist die Fehlermeldung.
	''' </returns>
	Public Function bCreate(ByVal text As String, ByVal definition As OLSysIInterop71.AdvancedSearchDef, ByVal minLength As Integer) As Boolean Implements OLSysIInterop71._AdvancedSearchParams.bCreate
        Renlarex.Core.Tools.COMInteropHelper.HandleString(text)

		' Cleared first so that sError describes only this call, never an earlier one.
		_errorMessage = String.Empty
		Try
			' definition must be this layer's wrapper. Only AdvancedSearchException is caught, so
			' a foreign or Nothing definition raises to the COM caller instead of returning False.
			_realObject = New AdvancedSearchParameterCollection(text, DirectCast(definition, AdvancedSearchDefinition).GetRealObject, minLength)
		Catch ex As AdvancedSearchException
			_errorMessage = ex.Message
			Return False
		End Try

		Return True
	End Function

	''' <summary>
	''' Universale Funktion für die Versionsunabhängigkeit.
	''' </summary>
	''' <param name="lFunction">Intern gemapptes Funktionskennzeichen</param>
	''' <param name="vntParams">Funktionsparameter gemäss Funktionskennzeichen</param>
	''' <returns>Rückgabe nach Funktionskennzeichen</returns>
	''' <remarks>in Klasen siehe OLEngineX.vntUniversal71</remarks>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Function vntUniversal71 _
	  (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._AdvancedSearchParams.vntUniversal71
		' No function code is handled; every call raises error 5.
		Select Case lFunction
			Case Else
				Err.Raise(5, "OLSysIInterop71._AdvancedSearchParams(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

		End Select
		Return Nothing
	End Function

End Class
End Namespace
