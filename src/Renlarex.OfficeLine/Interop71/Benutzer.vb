' Wraps an engine user for COM clients, exposing its name and forwarding preference reads and
' writes. A preference is addressed by four strings: application, token, resource and property.
' Each of them passes through COMInteropHelper.HandleString. Values and defaults are converted
' with ConversionHelper.ToString, so the engine receives preferences only as text.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports EngineBenutzer = Renlarex.OfficeLine.Engine.Benutzer

Namespace Interop71
    <Guid("66ab6b5d-1faf-4225-a126-11eeb3d22066")>
<ClassInterface(ClassInterfaceType.None)> <ComDefaultInterface(GetType(OLSysIInterop71._Benutzer))> <ProgId("OLSysIInterop71.Benutzer")>
Public Class Benutzer
        Implements OLSysIInterop71.Benutzer

        Private _realBenutzer As EngineBenutzer

        ''' <summary>
        ''' Friend, so COM clients cannot create a user directly; instances come from code inside
        ''' this assembly.
        ''' </summary>
        Friend Sub New(ByVal realBenutzer As EngineBenutzer)
            _realBenutzer = realBenutzer
        End Sub

        <ComVisible(False)>
        ReadOnly Property [GetRealObject] As EngineBenutzer
            Get
                Return _realBenutzer
            End Get
        End Property

        ReadOnly Property bValid As Boolean Implements OLSysIInterop71._Benutzer.bValid
            Get
                ' Constant True; the wrapped engine user is not consulted.
                Return True
            End Get
        End Property

        Public Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object) Implements OLSysIInterop71._Benutzer.SetPreference
            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sToken)
            COMInteropHelper.HandleString(sResource)
            COMInteropHelper.HandleString(sProperty)

            ' The value is converted to a string before storage, so a number or other non-string
            ' COM value reaches the engine only in its text form.
            _realBenutzer.SetPreference(sAppName, sToken, sResource, sProperty, ConversionHelper.ToString(vntValue))
        End Sub


        ReadOnly Property sName As String Implements OLSysIInterop71._Benutzer.sName
            Get
                Return _realBenutzer.Name
            End Get
        End Property

        Public Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object Implements OLSysIInterop71._Benutzer.vntGetPreference
            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sToken)
            COMInteropHelper.HandleString(sResource)
            COMInteropHelper.HandleString(sProperty)

            ' The default is converted with the same ConversionHelper.ToString as stored values,
            ' so the engine receives the default as text, just as SetPreference passes it values.
            Return _realBenutzer.GetPreference(sAppName, sToken, sResource, sProperty, ConversionHelper.ToString(vntDefault))
        End Function

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._Benutzer.vntUniversal71
            ' No case besides Case Else exists, so every function code raises error 5 and
            ' vntParams is ignored.
            Select Case lFunction
                Case Else
                    Err.Raise(Number:=5, Source:="OLSysIInterop71._Benutzer(vntUniversal)", Description:="Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
