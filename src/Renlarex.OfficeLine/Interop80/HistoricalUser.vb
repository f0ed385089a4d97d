' Gives COM clients read-only access to a security user history entry. Both the display name and
' the user name are returned straight from the wrapped entity. The class has no setters, so COM
' code cannot change the entry through this wrapper.
Imports OLSysIInterop80

Namespace Interop80

<System.Runtime.InteropServices.ComDefaultInterface(GetType(_HistUser))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.HistUser")> _
<System.Runtime.InteropServices.Guid("aedfefcf-d2c2-4597-b133-d64ebf12a096")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class HistoricalUser
    Implements HistUser

    ''' <summary>
    ''' Entity supplied by the constructor. The wrapper never replaces it, and both name properties
    ''' read from it on every call.
    ''' </summary>
    Private _realItem As Data.Entities.Main.USysSecurityUserHistoryItem
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Data.Entities.Main.USysSecurityUserHistoryItem
        Get
            Return _realItem
        End Get
    End Property

    Public Sub New(ByVal realItem As Data.Entities.Main.USysSecurityUserHistoryItem)
        _realItem = realItem
    End Sub

    Public ReadOnly Property sDisplayName() As String Implements _HistUser.sDisplayName
        Get
            Return _realItem.DisplayName
        End Get
    End Property

    Public ReadOnly Property sUserName() As String Implements _HistUser.sUserName
        Get
            Return _realItem.UserName
        End Get
    End Property

    ''' <summary>
    ''' Every function code falls to Case Else and raises error 5 with this class named as the
    ''' source, so no value is ever returned normally.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _HistUser.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.HistoricalUser(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function
End Class

End Namespace
