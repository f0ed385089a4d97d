' Builds the final query text for COM callers by unwrapping a parameters wrapper and a definition
' wrapper. It passes them, with a master query, to the engine's static GetQuery. The class holds
' no state. Parameters whose bCreate has not yet succeeded hand Nothing to the engine.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop70

    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._AdvancedSearchQuery))>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.AdvancedSearchQuery")>
    <System.Runtime.InteropServices.Guid("7e2ebe73-bb7d-4dfd-b0fe-8ab65ec4babd")>
    Public Class AdvancedSearchQueryBuilder
        Implements OLSysIInterop70.AdvancedSearchQuery

        Public Function sGetQuery(parameters As OLSysIInterop70.AdvancedSearchParams, definition As OLSysIInterop70.AdvancedSearchDef, masterQuery As String) As String Implements OLSysIInterop70.AdvancedSearchQuery.sGetQuery
            COMInteropHelper.HandleString(masterQuery)

            ' Both casts need this namespace's concrete wrappers, so any other implementation
            ' throws InvalidCastException. No exception is caught here, so engine errors reach the
            ' COM caller directly.
            Return Engine.AdvancedSearch.AdvancedSearchQueryBuilder.GetQuery(CType(parameters, AdvancedSearchParameters).GetRealObject, CType(definition, AdvancedSearchDefinition).GetRealObject, masterQuery)
        End Function

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.AdvancedSearchQuery.vntUniversal70
            Dim F As Integer

            F = lngFunction

            Err.Raise(5, "OLSysIInterop70._AdvancedSearchQuery(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
