Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.Core
Imports Renlarex.Core.Tools


Namespace Interop80

<Runtime.InteropServices.ProgId("OLSysIInterop80.AdvancedSearchParams"), Runtime.InteropServices.Guid("0f87111c-d9aa-4428-bfab-d8b977ce0865"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._AdvancedSearchParams))> _
Public Class AdvancedSearchParameters
    Implements OLSysIInterop80.AdvancedSearchParams

#Region "Members"

    ''' <summary>
    ''' Stays Nothing after the parameterless constructor until a bCreate call succeeds. Until then
    ''' GetRealObject returns Nothing.
    ''' </summary>
    Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchParameterCollection
    Private _errorMessage As String = String.Empty

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Parameterless so COM can create the object through its ProgId. It holds no collection until
    ''' bCreate is called.
    ''' </summary>
    Public Sub New()


    End Sub

    Public Sub New(realObject As AdvancedSearchParameterCollection)

        ' Store the realObject for COM-vbaLibrary-calls
        Me._realObject = realObject

    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Liefert im COM-Umgebung Zugriff auf das eigentliche .Net-Objekt.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchParameterCollection

        Get

            Return Me._realObject

        End Get

    End Property

    ''' <summary>
    ''' Gibt den lokalen Fehlercode zurück
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property sError() As String Implements OLSysIInterop80.AdvancedSearchParams.sError

        Get

            Return Me._errorMessage

        End Get

    End Property


#End Region

#Region "Public Methods"


    ''' <summary>
    ''' creates search parameters from user input text
    ''' </summary>
    ''' <param name="text">user input text</param>
    ''' <param name="definition">search definition</param>
    ''' <param name="minLength">minimum parameter length</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Function bCreate(text As String, definition As OLSysIInterop80.AdvancedSearchDef, minLength As Integer) As Boolean Implements OLSysIInterop80.AdvancedSearchParams.bCreate

        Call Tools.COMInteropHelper.HandleString(text)

        ' reset error state
        Me._errorMessage = String.Empty

        Try

            ' definition must be this assembly's AdvancedSearchDefinition wrapper. A failed cast
            ' is not caught, because only AdvancedSearchException is caught. minLength is passed
            ' on unchanged.
            Me._realObject = New AdvancedSearchParameterCollection(text, DirectCast(definition, AdvancedSearchDefinition).GetRealObject, minLength)

        Catch ex As AdvancedSearchException

            ' The parse message is kept for sError, and _realObject keeps its previous collection.
            Me._errorMessage = ex.Message
            Return False

        End Try

        Return True

    End Function

#End Region

#Region "Universal80"

    ''' <summary>
    ''' Universal80 final version
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.AdvancedSearchParams.vntUniversal80

        '    Universal80-Methods:
        '    Migrate to Universal80:
        '    - seldom used properties
        '    - methods

#Region "BasicUniversalFunctions"
#End Region

        'When arriving here an unknown 'lFunction' was used
        Err.Raise(5, "OLSysIInterop80._AdvancedSearchParams(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise throws. Every lFunction raises error 5.
        Return Nothing

    End Function

#End Region

End Class
End Namespace
