' Wraps the engine's parsed advanced search parameters for COM. bCreate builds them from the
' search text, an existing definition wrapper and a minimum length. It reports parse failures
' through its result and sError. AdvancedSearchQueryBuilder reaches the resulting engine
' collection through GetRealObject.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop70

    <System.Runtime.InteropServices.Guid("899bb448-13d0-457e-85ba-9cbb2c760ced")>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.AdvancedSearchParams")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._AdvancedSearchParams))>
    Public Class AdvancedSearchParameters
        Implements OLSysIInterop70.AdvancedSearchParams

        ''' <summary>
        ''' Nothing after the parameterless constructor until bCreate succeeds, so GetRealObject
        ''' returns Nothing before that.
        ''' </summary>
        Private _realObject As Engine.AdvancedSearch.AdvancedSearchParameterCollection
        Private _errorMessage As String = String.Empty

        Public Sub New()

        End Sub

        Public Sub New(realObject As Engine.AdvancedSearch.AdvancedSearchParameterCollection)

            Me._realObject = realObject
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Engine.AdvancedSearch.AdvancedSearchParameterCollection
            Get
                Return Me._realObject
            End Get
        End Property

        Public ReadOnly Property sError As String Implements OLSysIInterop70.AdvancedSearchParams.sError
            Get
                Return Me._errorMessage
            End Get
        End Property

        Public Function bCreate(text As String, definition As OLSysIInterop70.AdvancedSearchDef, minLength As Integer) As Boolean Implements OLSysIInterop70.AdvancedSearchParams.bCreate

            COMInteropHelper.HandleString(text)

            ' Cleared on each call so sError describes only the latest attempt.
            Me._errorMessage = String.Empty

            Try
                ' The definition must be the concrete AdvancedSearchDefinition wrapper. Another
                ' implementation throws InvalidCastException, and Nothing leads to a
                ' NullReferenceException on GetRealObject.
                Me._realObject = New Engine.AdvancedSearch.AdvancedSearchParameterCollection(text, CType(definition, AdvancedSearchDefinition).GetRealObject, minLength)
            Catch ex As AdvancedSearchException
                Me._errorMessage = ex.Message

                Return False
            End Try

            Return True
        End Function

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.AdvancedSearchParams.vntUniversal70
            Dim F As Integer

            F = lngFunction

            Err.Raise(5, "OLSysIInterop70._AdvancedSearchParams(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
