' Wraps a multi-user notification for COM clients. OLServer.oCreateNotification builds these
' objects around a subscription, and bTriggered reports the wrapped notification's IsTriggered
' state.
Option Explicit On
Option Strict On

Imports Renlarex.OfficeLine.Interop80.TypeConversions
Imports Renlarex.Core.Tools.COMInteropHelper

Namespace Interop80

' Notifications Objekt
<System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop80.Notification"), _
  System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), _
  System.Runtime.InteropServices.GuidAttribute("ac0411c3-9f6f-4610-b262-5daeffcf7507"), _
  System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop80._Notification))> _
Public Class Notification
    Implements OLSysIInterop80.Notification

    ''' <summary>
    ''' There is no public constructor, so instances come only from .NET code such as OLServer.
    ''' </summary>
    Private _realNotification As Renlarex.Core.MultiUser.Notification

    ''' <summary>
    ''' Konstruktor zur Konvertierung
    ''' </summary>
    Friend Sub New(ByVal realNotification As Renlarex.Core.MultiUser.Notification)
        _realNotification = realNotification
    End Sub


#Region "Konvertierung"

    ''' <summary>
    ''' Hidden from COM and lets .NET code get the wrapped notification back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.MultiUser.Notification
        Get
            Return _realNotification
        End Get
    End Property

#End Region

    Public Function bTriggered() As Boolean Implements OLSysIInterop80.Notification.bTriggered
        Return _realNotification.IsTriggered
    End Function

    <System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.Notification.vntUniversal80

        Dim mobjErr As Integer = lFunction

        ' Raises error 5 naming the requested function for every lFunction value, so nothing is
        ' returned.
        Err.Raise(5, "OLSysIInterop80.Notification" & "(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

    End Function

End Class

End Namespace
