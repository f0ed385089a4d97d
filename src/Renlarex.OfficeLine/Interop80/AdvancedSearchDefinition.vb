Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.Core
Imports Renlarex.Core.Tools


Namespace Interop80

''' <summary>
''' Wraps one search definition. A successful bCreate replaces the wrapped object with the one
''' loaded by the provider.
''' </summary>
<Runtime.InteropServices.ProgId("OLSysIInterop80.AdvancedSearchDef"), Runtime.InteropServices.Guid("c3389a81-7b1e-4e3c-b55b-33b798041cd7"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._AdvancedSearchDef))> _
Public Class AdvancedSearchDefinition
    Implements OLSysIInterop80.AdvancedSearchDef

#Region "Members"

    Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition
    ''' <summary>
    ''' Only a failing bCreate writes this. A later successful call leaves the old text in place, so
    ''' check the Boolean result before reading sError.
    ''' </summary>
    Private _errorMessage As String = String.Empty

#End Region

#Region "Constructors"

    Public Sub New()
        Me._realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition
    End Sub

    Public Sub New(realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition)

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
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchDefinition

        Get

            Return Me._realObject

        End Get

    End Property


    ''' <summary>
    ''' Gibt den lokalen Fehlercode zurück
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property sError() As String Implements OLSysIInterop80.AdvancedSearchDef.sError

        Get

            Return Me._errorMessage

        End Get

    End Property

#End Region

#Region "Public Methods"


    ''' <summary>
    ''' Creates a new SearchDefinition
    ''' </summary>
    ''' <param name="oMandant">Mandant</param>
    ''' <param name="sClass">class name</param>
    ''' <param name="sApplicationID">application identifier (Desktop, DCO, NetClient...)</param>
    ''' <returns>true/false</returns>
    ''' <remarks>
    ''' Example for desktop client:
    ''' <code>
    ''' <![CDATA[Dim colFields As OLSysIInterop80.AdvancedSearchFields
    ''' Dim def As OLSysIInterop80.AdvancedSearchDef
    ''' Dim lCodeEntity As Long
    ''' 
    ''' In _Class.bInit(ByVal oMandant As Object, ...)
    ''' 
    ''' Set def = New OLSysIInterop80.AdvancedSearchDef
    '''         
    ''' If def.bCreate(oMandant, _Class.sName, "Desktop") Then
    '''             
    '''     Set colFields = def.Fields
    '''             
    '''     lCodeEntity = colFields.lIndexByName("bVoreinstellung")
    '''             
    '''     colFields(lCodeEntity).bActive = True
    '''             
    '''Else
    '''             
    '''     ' Fehlerbehandlung
    '''     ' ...
    '''     ' ...
    '''             
    '''     Set colFields = Nothing
    '''     Set def = Nothing
    '''             
    '''     Exit Function
    ''' 
    ''' End If]]>
    ''' </code>
    ''' </remarks>
    Function bCreate(oMandant As OLSysIInterop80.Mandant, sClass As String, ByRef sApplicationID As String) As Boolean Implements OLSysIInterop80.AdvancedSearchDef.bCreate

        ' Checked outside the Try, so a missing Mandant reaches the COM caller as an exception
        ' instead of a False result. Reflection supplies the parameter name "oMandant".
        If oMandant Is Nothing Then
            Throw New ArgumentNullException(
                System.Reflection.MethodBase.GetCurrentMethod.
                        GetParameters(0).Name)
        End If

        Call Tools.COMInteropHelper.HandleString(sClass)
        Call Tools.COMInteropHelper.HandleString(sApplicationID)

        Try

            ' DirectCast only accepts this assembly's Mandant wrapper.
            Dim provider As IAdvancedSearchDefinitionProvider = New AdvancedSearchDefinitionProvider(DirectCast(oMandant, Mandant).GetRealObject)
            ' The definition is looked up for class, the Mandant's current user name and
            ' application ID. If this throws, _realObject keeps its previous value.
            Me._realObject = provider.GetDefinition(sClass, oMandant.oBenutzer.sName, sApplicationID)

        Catch ex As Exception

            Me._errorMessage = ex.Message
            ' Any exception is turned into False, and its text is kept for sError.
            Return False

        End Try

        Return True

    End Function

#End Region

#Region "Public Properties"


    Public ReadOnly Property Fields As OLSysIInterop80.AdvancedSearchFields Implements OLSysIInterop80.AdvancedSearchDef.Fields
        Get

            ' When the definition has no field collection, COM gets Nothing instead of an empty
            ' wrapper.
            Dim fc = Me._realObject.Fields

            If fc Is Nothing Then
                Return Nothing
            Else
                ' Each access creates a new wrapper around the definition's current field
                ' collection.
                Return New AdvancedSearchFields(Me._realObject.Fields)
            End If

        End Get
    End Property

#End Region

#Region "Universal80"

    ''' <summary>
    ''' Universal80 final version
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.AdvancedSearchDef.vntUniversal80

        '    Universal80-Methods:
        '    Migrate to Universal80:
        '    - seldom used properties
        '    - methods

#Region "BasicUniversalFunctions"

#End Region

        'When arriving here an unknown 'lFunction' was used
        Err.Raise(5, "OLSysIInterop80._AdvancedSearchDef(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise throws. Every lFunction raises error 5.
        Return Nothing

    End Function

#End Region

End Class
End Namespace
