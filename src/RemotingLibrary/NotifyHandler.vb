Imports System.Windows.Forms

''' <summary>
''' Because the attribute is conditional on DEBUG, the tracing context is applied only in debug
''' builds.
''' </summary>
<TracingAttribute()>
Public Class NotifyHandler
    Inherits System.ContextBoundObject


    Private _serviceNotifyIcon As New NotifyIcon()

    ''' <summary>
    ''' Reuses one tray icon for every call and falls back to the resource icon only when the
    ''' constructor set none; always returns True.
    ''' </summary>
    Public Function ShowNotifyIcon(title As String, text As String, icon As ToolTipIcon, showtime As Integer) As Boolean
        If _serviceNotifyIcon.Icon Is Nothing Then _serviceNotifyIcon.Icon = My.Resources.PriveTorIcon
        _serviceNotifyIcon.Text = "SOLROTIA EnterprisePDM Service"
        _serviceNotifyIcon.Visible = True
        _serviceNotifyIcon.BalloonTipText = text
        _serviceNotifyIcon.BalloonTipTitle = title
        _serviceNotifyIcon.BalloonTipIcon = icon
        _serviceNotifyIcon.ShowBalloonTip(showtime)
        Return True
    End Function


    Public Sub New(serviceNotifyIcon As System.Drawing.Icon)
        _serviceNotifyIcon.Icon = serviceNotifyIcon
    End Sub

    ''' <summary>
    ''' Leaves the icon unset, so the first ShowNotifyIcon call assigns the resource icon.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
