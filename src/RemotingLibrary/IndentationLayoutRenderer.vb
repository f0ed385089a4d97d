Imports NLog
Imports NLog.Config
Imports NLog.Targets
Imports NLog.LayoutRenderers
Imports System.Text
Imports System.Diagnostics

''' <summary>
''' Registered with NLog under this name, so a layout can place it wherever the indentation should
''' appear.
''' </summary>
<LayoutRenderer("IndentationLayout")>
Public NotInheritable Class IndentationLayoutRenderer
    Inherits LayoutRenderer


    ''' <summary>
    ''' Number of stack frames treated as the base depth and never indented; the captured stack also
    ''' includes this renderer and the logger calls that led to it.
    ''' </summary>
    Dim _ignore As UInteger = 12
    Property Ignore As UInteger
        Get
            Return _ignore
        End Get

        Set(value As UInteger)
            _ignore = value
        End Set
    End Property

    Dim _ipadding As String = " "
    Property IndentationPadding As String
        Get
            Return _ipadding
        End Get

        Set(value As String)
            _ipadding = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one IndentationPadding per stack frame beyond Ignore, so deeper call chains get
    ''' wider indentation; e.g. 15 frames with Ignore 12 append three padding strings, while 12 or
    ''' fewer frames append nothing.
    ''' </summary>
    Protected Overrides Sub Append(builder As StringBuilder, ev As LogEventInfo)

        Dim st As StackTrace = New StackTrace()
        Dim sum As Long = st.FrameCount
        If sum > _ignore Then
            sum -= _ignore
        Else
            sum = 0
        End If

        For i As Integer = 0 To sum - 1 Step 1
            builder.Append(_ipadding)
        Next i

    End Sub


End Class
