Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.Core
Imports Renlarex.Core.Tools

Namespace Interop80


''' <summary>
''' Querybuilder for AdvancedSearch
''' </summary>
<Runtime.InteropServices.ProgId("OLSysIInterop80.AdvancedSearchQuery"), Runtime.InteropServices.Guid("22b994ac-736b-492b-9b3b-ae07c3d94046"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._AdvancedSearchQuery))> _
Public Class AdvancedSearchQueryBuilder
    Implements OLSysIInterop80.AdvancedSearchQuery

#Region " Public Methods "

    ''' <summary>
    ''' Converts user input values to a valid sql search statement.
    ''' </summary>
    ''' <param name="parameters">user parameters</param>
    ''' <param name="definition">search definition</param>
    ''' <param name="masterQuery">Masterquery to be filtered.</param>
    ''' <returns>a valid sql string to be used for searching a database</returns>
    ''' <remarks>When assigning the sql string to an clsPvDatasource you must take care of not assigning an existing search statement
    ''' as part of your new search statement (clone datasource and assign clone to clsPvDatasource object)</remarks>
    Public Function sGetQuery(ByVal parameters As OLSysIInterop80.AdvancedSearchParams, ByVal definition As OLSysIInterop80.AdvancedSearchDef, ByVal masterQuery As String) As String Implements OLSysIInterop80.AdvancedSearchQuery.sGetQuery

        ' Only masterQuery is a COM string. The two objects are unwrapped on the next line
        ' instead.
        Call Tools.COMInteropHelper.HandleString(masterQuery)
        ' Both casts require this assembly's wrappers. A parameters object whose bCreate never
        ' succeeded hands Nothing to GetQuery. The builder keeps no state, so one instance can
        ' serve any number of queries.
        Return Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchQueryBuilder.GetQuery(DirectCast(parameters, AdvancedSearchParameters).GetRealObject, DirectCast(definition, AdvancedSearchDefinition).GetRealObject, masterQuery)

    End Function

#End Region

#Region "Universal80"

    ''' <summary>
    ''' Universal80 final version
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.AdvancedSearchQuery.vntUniversal80

        '    Universal80-Methods:
        '    Migrate to Universal80:
        '    - seldom used properties
        '    - methods

#Region "BasicUniversalFunctions"
#End Region

        'When arriving here an unknown 'lFunction' was used
        Err.Raise(5, "OLSysIInterop80._AdvancedSearchQuery(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise throws. Every lFunction raises error 5.
        Return Nothing

    End Function

#End Region

End Class
End Namespace
