' Holds one name/value pair of strings handed to COM clients by Dictionary. Both strings pass
' through COMInteropHelper.HandleString, in the constructor and in each setter, before they are
' stored, so every path that writes a field does the same preparation. An item keeps no link back
' to the Dictionary that holds it.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop70

<ClassInterface(ClassInterfaceType.None), _
    ComDefaultInterface(GetType(OLSysIInterop70._DictionaryItem)), _
    Guid("38a34bc8-abb4-4a3c-8382-553283cfecbe"), _
    ProgId("OLSysIInterop70.DictionaryItem")> _
Public Class DictionaryItem
    Implements OLSysIInterop70.DictionaryItem

    Private _realName As String
    Private _realValue As String

    ''' <summary>
    ''' This constructor is Friend, so only code in this assembly, such as Dictionary's constructor,
    ''' creates items. COM clients receive them but cannot construct them.
    ''' </summary>
    Friend Sub New(ByVal realName As String, ByVal realValue As String)
        COMInteropHelper.HandleString(realName)
        COMInteropHelper.HandleString(realValue)
        _realName = realName
        _realValue = realValue
    End Sub

    Public Property Name() As String Implements OLSysIInterop70._DictionaryItem.Name
        Get
            Return _realName
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)

            _realName = value
        End Set
    End Property

    Public Property value() As String Implements OLSysIInterop70._DictionaryItem.value
        Get
            Return _realValue
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)

            _realValue = value
        End Set
    End Property

#Disable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70._DictionaryItem.vntUniversal70
        Select Case lngFunction
            Case Else
                ' No function id is supported: every call raises VB error 5 and no value is
                ' returned.
                Err.Raise(5, "OLSysIInterop70.DictionaryItem(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function
#Enable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.

End Class
End Namespace
