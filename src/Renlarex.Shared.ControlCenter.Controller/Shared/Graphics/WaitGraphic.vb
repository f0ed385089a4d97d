' Builds a busy indicator that picks one of two visuals when it is constructed and serves as their
' data context, so both bind to its Message and IsMessageVisible properties. Both properties raise
' PropertyChanged on every set. A terminal-server client or a registry switch selects the fixed
' visual. Otherwise the animated visual is used, wrapped in a UiThreadSeparatedControl when the
' caller forces it or a second registry switch enables background rendering. Each switch is read
' lazily from the local machine registry once per process, and it defaults to off when the key is
' missing or reading fails, with the failure logged.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Framework
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.MultiThreadedRendering

Namespace [Shared].Graphics

    Public Class WaitGraphic
        Inherits UserControl
        Implements INotifyPropertyChanged

#Region "Konstruktor"
        ''' <summary>
        ''' The public entry never forces background rendering, and an omitted message becomes the
        ''' localized loading text through the Message setter.
        ''' </summary>
        Sub New(showMessage As Boolean, isTerminalServerClient As Boolean, Optional message As String = "")
            Me.New(showMessage, isTerminalServerClient, message, False)
        End Sub

        Friend Sub New(showMessage As Boolean, isTerminalServerClient As Boolean, message As String,
                       forceUseBackgroundRendering As Boolean)
            ' Both properties are set before the content is built, so the visuals already see
            ' final values when they bind, and PropertyChanged has no subscribers yet.
            Me.Message = message
            Me.IsMessageVisible = showMessage

            Content = CreateContent(forceUseBackgroundRendering, isTerminalServerClient)
        End Sub

        Private Function CreateContent(forceUseBackgroundRendering As Boolean,
                                       isTerminalServerClient As Boolean) As Object
            ' The fixed visual is checked first, so a terminal-server client gets it even when
            ' forceUseBackgroundRendering is True.
            If isTerminalServerClient OrElse ForceUseNonAnimatedWaitGraphic Then
                Dim waitGraphic As New WaitGraphicFixed()
                waitGraphic.DataContext = Me

                Return waitGraphic
            End If

            If forceUseBackgroundRendering OrElse UseBackgroundRendering Then
                ' The delegate creates the animated visual when UiThreadSeparatedControl calls it,
                ' and its DataContext still points at this instance.
                Return New UiThreadSeparatedControl(
                    Function() As FrameworkElement
                        Dim waitGraphic As New WaitGraphicAnimated
                        waitGraphic.DataContext = Me

                        Return waitGraphic
                    End Function)
            End If

            Dim waitgraphic2 As New WaitGraphicAnimated
            waitgraphic2.DataContext = Me

            Return waitgraphic2
        End Function
#End Region

#Region "Properties"
        Private _message As String

        Public Property Message As String
            Get
                Return _message
            End Get
            Set
                ' Nothing and an empty string are both replaced by the localized loading text.
                _message = If(String.IsNullOrEmpty(Value), My.Resources.Loading, Value)
                ' The event is raised even when the new value equals the old one.
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Message"))
            End Set
        End Property

        Private _isMessageVisible As Boolean

        Public Property IsMessageVisible As Boolean
            Get
                Return _isMessageVisible
            End Get
            Set
                _isMessageVisible = Value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsMessageVisible"))
            End Set
        End Property

        Private Shared ReadOnly Property UseBackgroundRendering As Boolean
            Get
                Return _useBackgroundRendering.Value
            End Get
        End Property

        ''' <summary>
        ''' The value is evaluated on the first access to UseBackgroundRendering and cached for the
        ''' process, so later registry changes only apply after a restart.
        ''' </summary>
        Private Shared ReadOnly _useBackgroundRendering As _
            New Lazy(Of Boolean)(
                Function()
                    Try
                        Using regKey =
                                Registry.LocalMachine.OpenSubKey(
                                    "Software\\Sage\\Office Line\\8.0\\Options")

                            If regKey IsNot Nothing Then
                                ' Any non-zero value enables the switch, and a missing value reads
                                ' as 0. A value that CInt cannot convert throws, is logged, and
                                ' yields False.
                                Return 0 <> CInt(regKey.GetValue("EnableBackgroundRendering", 0))
                            End If
                        End Using
                    Catch ex As Exception
                        TraceLog.Logger.LogError(ex, NameOf(_useBackgroundRendering))
                    End Try

                    Return False
                End Function)

        Private Shared ReadOnly Property ForceUseNonAnimatedWaitGraphic As Boolean
            Get
                Return _forceUseNonAnimatedWaitGraphic.Value
            End Get
        End Property

        ''' <summary>
        ''' This follows the same lazy, cached pattern with its own value name, and True forces the
        ''' fixed visual for every new instance.
        ''' </summary>
        Private Shared ReadOnly _forceUseNonAnimatedWaitGraphic As _
            Lazy(Of Boolean) =
                New Lazy(Of Boolean)(
                    Function()
                        Try
                            Using regKey =
                                    Registry.LocalMachine.OpenSubKey(
                                        "Software\\Sage\\Office Line\\8.0\\Options")

                                If regKey IsNot Nothing Then
                                    Return 0 <> CInt(regKey.GetValue("ForceUseNonAnimatedWaitGraphic", 0))
                                End If
                            End Using
                        Catch ex As Exception
                            TraceLog.Logger.LogError(ex, NameOf(_forceUseNonAnimatedWaitGraphic))
                        End Try

                        Return False
                    End Function)
#End Region

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    End Class

End Namespace
