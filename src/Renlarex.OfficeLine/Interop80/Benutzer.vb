Imports Renlarex.Core
Imports EngineV400 = Renlarex.OfficeLine.Engine

Namespace Interop80
    ''' <summary>
    ''' COM wrapper for the engine user. Preferences are written and read through it in string form.
    ''' </summary>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._Benutzer)), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
    System.Runtime.InteropServices.Guid("580bfbbd-3188-496c-a63e-3f6c651aca0b"), System.Runtime.InteropServices.ProgId("OLSysIInterop80.Benutzer")> _
    Public Class Benutzer
        Implements OLSysIInterop80.Benutzer

        Private _realBenutzer As EngineV400.Benutzer

        ''' <summary>
        ''' Friend, so COM clients receive instances rather than creating them.
        ''' </summary>
        Friend Sub New(ByVal realBenutzer As EngineV400.Benutzer)
            _realBenutzer = realBenutzer
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As EngineV400.Benutzer
            Get
                Return _realBenutzer
            End Get
        End Property

        ''' <summary>
        ''' Always True; the wrapped user is not consulted.
        ''' </summary>
        Public ReadOnly Property bValid() As Boolean Implements OLSysIInterop80._Benutzer.bValid
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This Function saves one single NameValue for a given application, ressource and property
        ''' in the current user's preferences.
        ''' </summary>
        ''' <param name="sAppName">The name of the application</param>
        ''' <param name="sToken">The token to save</param>
        ''' <param name="sResource">The name of the ressource</param>
        ''' <param name="sProperty">The property</param>
        ''' <param name="vntValue">The value to save</param>
        Public Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object) Implements OLSysIInterop80._Benutzer.SetPreference
            Call Tools.COMInteropHelper.HandleString(sAppName)
            Call Tools.COMInteropHelper.HandleString(sToken)
            Call Tools.COMInteropHelper.HandleString(sResource)
            Call Tools.COMInteropHelper.HandleString(sProperty)

            ' ConversionHelper.ToString converts the value before it is stored, so what is saved
            ' is a string, not the Variant's original subtype.
            _realBenutzer.SetPreference(sAppName, sToken, sResource, sProperty, Tools.ConversionHelper.ToString(vntValue))
        End Sub

        Public ReadOnly Property sName() As String Implements OLSysIInterop80._Benutzer.sName
            Get
                Return _realBenutzer.Name
            End Get
        End Property

        ''' <summary>
        ''' <para>This Function retrieves for a given application, ressource and property
        ''' a NameValue from the current user's preferences.
        ''' If no preference value is found then the default value sDefault is returned
        ''' unmodified.</para>
        ''' </summary>
        ''' <param name="sAppName">The name of the application</param>
        ''' <param name="sToken">The token to retrieve</param>
        ''' <param name="sResource">The name of the ressource</param>
        ''' <param name="sProperty">The property</param>
        ''' <param name="vntDefault">The value that is returned when no preference could be found</param>
        ''' <returns>The preference value, or vntDefault if no preference matched.</returns>
        ''' <remarks>This version is using only string date.</remarks>
        Public Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object Implements OLSysIInterop80._Benutzer.vntGetPreference
            ' All four keys go through HandleString, as in SetPreference. Keep the two paths
            ' consistent so that a stored preference is found again.
            Call Tools.COMInteropHelper.HandleString(sAppName)
            Call Tools.COMInteropHelper.HandleString(sToken)
            Call Tools.COMInteropHelper.HandleString(sResource)
            Call Tools.COMInteropHelper.HandleString(sProperty)

            ' The default is converted the same way before the lookup, so the engine receives it
            ' in string form rather than as the caller's Variant type.
            Return _realBenutzer.GetPreference(sAppName, sToken, sResource, sProperty, Tools.ConversionHelper.ToString(vntDefault))
        End Function

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._Benutzer.vntUniversal80
            ' No function numbers are supported; every call raises error 5.
            Select Case lFunction
                Case Else
                    '************************************
                    ' Unknown Function Call:
                    '************************************
                    Err.Raise(5, "OLSysIInterop80._Benutzer(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class
End Namespace
