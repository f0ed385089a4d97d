' Wraps an engine user object for COM clients as OLSysIInterop70.Benutzer and exposes its name and
' its per-application preference store. Preference calls pass the four key strings through
' HandleString. The value or default is converted with ConversionHelper.ToString before it reaches
' the engine, so the engine receives that argument only as a string. The constructor is Friend, so
' only code in this assembly can create instances.
Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Interop70.OLConverter
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices
Imports OLSysIInterop70

Namespace Interop70
<ClassInterface(ClassInterfaceType.None), Guid("c20df079-65bf-4bfc-9a5e-624400eb05fa"), ProgId("OLSysIInterop70.Benutzer"), ComDefaultInterface(GetType(_Benutzer))>
Public Class Benutzer
    Implements OLSysIInterop70.Benutzer

    Private _realBenutzer As Renlarex.OfficeLine.Engine.Benutzer

    Friend Sub New(ByVal realBenutzer As Renlarex.OfficeLine.Engine.Benutzer)
        _realBenutzer = realBenutzer
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Benutzer
        Get
            Return _realBenutzer
        End Get
    End Property

    ''' <summary>
    ''' Returns True without consulting the wrapped user.
    ''' </summary>
    Public ReadOnly Property bValid() As Boolean Implements _Benutzer.bValid
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The four key parts are processed in the same order and the same way as in vntGetPreference,
    ''' and only the value is converted to a string.
    ''' </summary>
    Public Sub SetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntValue As Object) Implements _Benutzer.SetPreference
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sToken)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sResource)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sProperty)
        _realBenutzer.SetPreference(sAppName, sToken, sResource, sProperty, ConversionHelper.ToString(vntValue))
    End Sub

    Public ReadOnly Property sName() As String Implements _Benutzer.sName
        Get
            Return _realBenutzer.Name
        End Get
    End Property

    ''' <summary>
    ''' The default is converted to a string before the lookup, so a numeric default such as 5
    ''' reaches GetPreference in string form.
    ''' </summary>
    Public Function vntGetPreference(ByVal sAppName As String, ByVal sToken As String, ByVal sResource As String, ByVal sProperty As String, ByVal vntDefault As Object) As Object Implements _Benutzer.vntGetPreference
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sAppName)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sToken)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sResource)
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sProperty)
        Return _realBenutzer.GetPreference(sAppName, sToken, sResource, sProperty, ConversionHelper.ToString(vntDefault))
    End Function

    ''' <summary>
    ''' Every function number falls through to Case Else and raises error 5, with the number in the
    ''' message.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements _Benutzer.vntUniversal70
        Select Case lngFunction
            Case Else
                Call Err.Raise(5, _
                    "OLSysIInterop70._Benutzer(vntUniversal)", _
                    "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function

End Class
End Namespace
