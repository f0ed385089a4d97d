' Exposes one USysSecurityUserHistoryItem to COM as OLSysIInterop70.HistUser, with read-only
' access to its display name and user name. Both properties read the wrapped item on each call, so
' they follow any later change made to it through GetRealObject. vntUniversal70 rejects every
' function number.
Imports System.Data.SqlClient
Imports Renlarex.OfficeLine.Data.Entities.Main

Namespace Interop70
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._HistUser))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.HistUser")> _
<System.Runtime.InteropServices.Guid("5482a457-b15e-44c7-a60d-57bff0ce5c2a")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class HistoricalUser
    Implements OLSysIInterop70.HistUser
#Region "Member der Klasse"

    ''' <summary>
    ''' The wrapped history entry is assigned only in the constructor; a Nothing argument makes both
    ''' name properties fail.
    ''' </summary>
    Dim _realItem As Data.Entities.Main.USysSecurityUserHistoryItem
    Public Sub New(ByVal realItem As Data.Entities.Main.USysSecurityUserHistoryItem)
        _realItem = realItem
    End Sub
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Data.Entities.Main.USysSecurityUserHistoryItem
        Get
            Return _realItem
        End Get
    End Property
    Public ReadOnly Property sDisplayName() As String Implements OLSysIInterop70.HistUser.sDisplayName
        Get
            ' Assigning to the property name sets its return value, which is the older VB form of
            ' Return.
            sDisplayName = _realItem.DisplayName
        End Get
    End Property
    Public ReadOnly Property sUserName() As String Implements OLSysIInterop70.HistUser.sUserName
        Get
            sUserName = _realItem.UserName
        End Get
    End Property
#End Region '-- ENDE --

#Region "Universell"
    Function vntUniversal70(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70.HistUser.vntUniversal70
        Select Case lFunction
                
            Case Else
                ' Error 5 carries the function number through ToString, which adds no leading
                ' space, so there is no need for the LTrim(Str(...)) form used in the other
                ' wrappers.
                Err.Raise(5, "OLSysIInterop70.HistoricalUser(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
    End Function
#End Region


End Class
End Namespace
