' Wraps the engine's advanced search definition for COM callers. A definition starts empty and is
' replaced by bCreate, which loads it through AdvancedSearchDefinitionProvider for a client, a
' class and the client's user. Failures come back as a False result plus sError instead of
' exceptions. Fields hands out a wrapper over the loaded field collection. GetRealObject lets the
' parameter and query wrappers in this namespace reach the engine object, so a definition is
' created before parameters or a query are built from it.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.OfficeLine.Data.Config.Provider
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Shared.Call
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared.Config.Entities
Imports Renlarex.OfficeLine.Data.Config.Settings

Namespace Interop70

    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.AdvancedSearchDef")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.Guid("8dad526f-5b32-4ec8-826b-11fc1c7fb3c8")>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._AdvancedSearchDef))>
    Public Class AdvancedSearchDefinition
        Implements OLSysIInterop70.AdvancedSearchDef

        ''' <summary>
        ''' Set by one of the constructors. bCreate replaces it only when the provider returns
        ''' without an exception, so a failed call keeps the earlier definition.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition
        Private _errorMessage As String = String.Empty

        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition()
        End Sub

        Public Sub New(realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. AdvancedSearchParameters.bCreate and
        ''' AdvancedSearchQueryBuilder.sGetQuery cast to this class to get the engine definition
        ''' through it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject As Engine.AdvancedSearch.AdvancedSearchDefinition
            Get
                Return Me._realObject
            End Get
        End Property

        Public ReadOnly Property sError As String Implements OLSysIInterop70.AdvancedSearchDef.sError
            Get
                Return Me._errorMessage
            End Get
        End Property

        Public Function bCreate(oMandant As OLSysIInterop70.Mandant, sClass As String, ByRef sApplicationID As String) As Boolean Implements OLSysIInterop70.AdvancedSearchDef.bCreate

            If oMandant Is Nothing Then
                ' The parameter name is read by reflection, so the exception names oMandant.
                Throw New ArgumentNullException(System.Reflection.MethodBase.GetCurrentMethod.GetParameters()(0).Name)
            End If

            COMInteropHelper.HandleString(sClass)
            COMInteropHelper.HandleString(sApplicationID)

            Try
                ' The cast needs the concrete Interop70.Mandant wrapper. Any other implementation
                ' throws InvalidCastException here, which the Catch turns into a False result with
                ' the message in sError.
                Dim definitionProvider As IAdvancedSearchDefinitionProvider = New AdvancedSearchDefinitionProvider(CType(oMandant, Interop70.Mandant).GetRealObject())
                Me._realObject = definitionProvider.GetDefinition(sClass, oMandant.oBenutzer.sName, sApplicationID)
            Catch ex As Exception
                Me._errorMessage = ex.Message
                Return False
            End Try

            Return True
        End Function

        Public ReadOnly Property Fields As OLSysIInterop70.AdvancedSearchFields Implements OLSysIInterop70.AdvancedSearchDef.Fields
            Get
                ' Nothing is returned, rather than an empty wrapper, when the engine definition
                ' has no field collection.
                If Me._realObject.Fields Is Nothing Then
                    Return Nothing
                End If

                ' A new wrapper is built on every read, but each one sits over the same engine
                ' field collection.
                Return New Interop70.AdvancedSearchFields(Me._realObject.Fields)
            End Get
        End Property

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.AdvancedSearchDef.vntUniversal70
            Dim F As Integer

            F = lngFunction

            Err.Raise(5, "OLSysIInterop70._AdvancedSearchDef(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
