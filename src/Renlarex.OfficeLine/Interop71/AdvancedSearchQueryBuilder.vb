' Makes query building available to COM callers. sGetQuery unwraps the interop parameter and
' definition wrappers to their engine objects. It passes them, with the master query text, to the
' engine's shared AdvancedSearchQueryBuilder.GetQuery and returns that string as is. The
' parameters wrapper only holds an engine collection after a successful bCreate, or when it was
' built from one.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.OfficeLine.Interop71

Namespace Interop71
<Guid("b48abeb1-6876-4fe4-a8e7-ed2683d29f72"), ProgId("OLSysIInterop71.AdvancedSearchQuery"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._AdvancedSearchQuery))>
Public Class AdvancedSearchQueryBuilder
	Implements OLSysIInterop71.AdvancedSearchQuery

    ''' <summary>
    ''' Both arguments are cast with DirectCast to this namespace's wrapper classes, so any other
    ''' implementation of the COM interfaces throws InvalidCastException instead of producing a
    ''' query.
    ''' </summary>
    Public Function sGetQuery(parameters As OLSysIInterop71.AdvancedSearchParams, definition As OLSysIInterop71.AdvancedSearchDef, masterQuery As String) As String Implements OLSysIInterop71._AdvancedSearchQuery.sGetQuery
        Renlarex.Core.Tools.COMInteropHelper.HandleString(masterQuery)
        Return Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchQueryBuilder.GetQuery(DirectCast(parameters, Interop71.AdvancedSearchParameters).GetRealObject, DirectCast(definition, AdvancedSearchDefinition).GetRealObject, masterQuery)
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
      (ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._AdvancedSearchQuery.vntUniversal71
        ' Every lFunction value falls into Case Else and raises error 5 with the number in the
        ' message. For example, 7 gives "Nicht unterstützte Funktion 7!".
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop71._AdvancedSearchQuery(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function
End Class
End Namespace
