' Holds the bindable state of the lightbox windows: title, accept or abort result, darkening
' opacity, message-box styling flags and four commands. Several read-only properties are derived
' from IsMessageBox, MessageType, WithDarkening and the application id, so the input setters raise
' change notifications for them. The accept and abort handlers set LightBoxResult first and then
' close the view. ConfigurationLightBox2.WindowClose reads that result to decide whether
' validation applies. LightBoxClosedEventArgs carries the result on to WindowClosed subscribers.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Windows.Media
Imports System.Windows

Namespace [Shared].LightBox
    Public Class ConfigurationLightBoxViewModel
        Inherits ViewModelBase

        ''' <summary>
        ''' The owning window. The commands use it only to close it, and when it is Nothing they
        ''' just record the result.
        ''' </summary>
        Dim _view As UIElement
        ''' <summary>
        ''' Read only by IsAbf and IsRewe, and only when IsMessageBox is False, because OrElse skips
        ''' the ApplicationId check otherwise.
        ''' </summary>
        Dim _appInfo As ApplicationContext
        Sub New(ByVal appInfo As ApplicationContext, ByVal view As UIElement)
            _view = view
            _appInfo = appInfo
            InitCommands()
        End Sub

        Dim _title As String = String.Empty
        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                SetValue(_title, value, NameOf(Title))
            End Set
        End Property

        ''' <summary>
        ''' True after accept, and False after abort or when never set.
        ''' </summary>
        Private _lightBoxResult As Boolean
        Public Property LightBoxResult() As Boolean
            Get
                Return _lightBoxResult
            End Get
            Set(ByVal value As Boolean)
                SetValue(_lightBoxResult, value, NameOf(LightBoxResult))
            End Set
        End Property

        Private _withDarkening As Boolean
        Public Property WithDarkening() As Boolean
            Get
                Return _withDarkening
            End Get
            Set(ByVal value As Boolean)
                SetValue(_withDarkening, value, NameOf(WithDarkening))
                ' ConfigurableOpacity has no setter of its own, so its binding is refreshed here.
                OnPropertyChanged(NameOf(ConfigurableOpacity))
            End Set
        End Property

        ''' <summary>
        ''' Darkening on gives 0.6 and off gives 0.2, so the value is never zero.
        ''' </summary>
        Public ReadOnly Property ConfigurableOpacity() As Double
            Get
                If WithDarkening Then
                    Return 0.6
                Else
                    Return 0.2
                End If
            End Get
        End Property

        Private _isMessageBox As Boolean
        Public Property IsMessageBox() As Boolean
            Get
                Return _isMessageBox
            End Get
            Set(ByVal value As Boolean)
                ' The notifications below run whether or not SetValue changed anything, so every
                ' property derived from IsMessageBox is re-read.
                SetValue(_isMessageBox, value, NameOf(IsMessageBox))
                OnPropertyChanged(NameOf(IconBrush))
                OnPropertyChanged(NameOf(IsInfo))
                OnPropertyChanged(NameOf(IsError))
                OnPropertyChanged(NameOf(IsAbf))
                OnPropertyChanged(NameOf(IsRewe))
                OnPropertyChanged(NameOf(BorderThickness))

            End Set
        End Property

        Private _messageType As MessageType
        Public Property MessageType() As MessageType
            Get
                Return _messageType
            End Get
            Set(ByVal value As MessageType)
                ' The setter raises no notification, so the brush and flags derived from
                ' MessageType update only when IsMessageBox is set afterwards, as the lightbox
                ' constructor does.
                _messageType = value
            End Set
        End Property

        Public ReadOnly Property IconBrush() As SolidColorBrush
            Get
                ' A new converter and brush are created on each read. ErrorMessage picks the first
                ' colour only in message-box mode, and any non-message-box use gets the last
                ' colour whatever the MessageType.
                Dim converter As New BrushConverter()
                If Me.IsMessageBox Then
                    If Me.MessageType = MessageType.ErrorMessage Then
                        Return CType(converter.ConvertFrom("#FFFF1E00"), SolidColorBrush)
                    Else
                        Return CType(converter.ConvertFrom("#FF00A4CF"), SolidColorBrush)
                    End If
                Else
                    Return CType(converter.ConvertFrom("#FFFFFFFF"), SolidColorBrush)
                End If
            End Get
        End Property

        Public ReadOnly Property BorderThickness As Thickness
            Get
                ' A non-message box gets only a one-pixel top line, while a message box gets a
                ' one-pixel frame on all sides.
                If Not Me.IsMessageBox Then
                    Return New Thickness(0, 1, 0, 0)
                Else
                    Return New Thickness(1)
                End If

            End Get
        End Property

        Public ReadOnly Property IsInfo() As Boolean
            Get
                ' This is the complement of IsError, so a non-message box whose MessageType is
                ' ErrorMessage still counts as info.
                Return Not Me.IsError
            End Get
        End Property

        Public ReadOnly Property IsError() As Boolean
            Get
                If Me.IsMessageBox AndAlso Me.MessageType = MessageType.ErrorMessage Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public ReadOnly Property IsAbf As Boolean
            Get
                ' True only outside message-box mode and when ApplicationId equals "Abf". IsRewe
                ' below follows the same pattern with "Rewe".
                If Me.IsMessageBox OrElse _appInfo.ApplicationId <> "Abf" Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        Public ReadOnly Property IsRewe As Boolean
            Get
                If Me.IsMessageBox OrElse _appInfo.ApplicationId <> "Rewe" Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property
#Region "Commands"

        ''' <summary>
        ''' Each action has a separate command instance for its key binding, but both instances run
        ''' the same handler.
        ''' </summary>
        Private _abortCommandByEscKey As DelegateCommand

        Public Property AbortCommandByEscKey() As DelegateCommand
            Get
                Return _abortCommandByEscKey
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_abortCommandByEscKey, value, NameOf(AbortCommandByEscKey))
            End Set
        End Property

        Private _abortCommand As DelegateCommand

        Public Property AbortCommand() As DelegateCommand
            Get
                Return _abortCommand
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_abortCommand, value, NameOf(AbortCommand))
            End Set
        End Property

        Private _acceptCommandByEnterKey As DelegateCommand

        Public Property AcceptCommandByEnterKey() As DelegateCommand
            Get
                Return _acceptCommandByEnterKey
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_acceptCommandByEnterKey, value, NameOf(AcceptCommandByEnterKey))
            End Set
        End Property

        Private _acceptCommand As DelegateCommand

        Public Property AcceptCommand() As DelegateCommand
            Get
                Return _acceptCommand
            End Get
            Set(ByVal value As DelegateCommand)
                SetValue(_acceptCommand, value, NameOf(AcceptCommand))
            End Set
        End Property

        ''' <summary>
        ''' Called from the constructor, so all four commands exist before the view binds to them.
        ''' </summary>
        Private Sub InitCommands()
            AbortCommand = New DelegateCommand(AddressOf OnAbort)
            AbortCommandByEscKey = New DelegateCommand(AddressOf OnAbort)
            AcceptCommand = New DelegateCommand(AddressOf OnAccept)
            AcceptCommandByEnterKey = New DelegateCommand(AddressOf OnAccept)
        End Sub

        Private Sub OnAbort(ByVal parameters As Object)
            ' The result is set before closing because WindowClose reads it and skips the
            ' validation check for False.
            Me.LightBoxResult = False
            If _view IsNot Nothing Then
                If TypeOf _view Is ConfigurationLightBox Then
                    Dim messageLightBox As ConfigurationLightBox
                    messageLightBox = CType(_view, ConfigurationLightBox)
                    messageLightBox.Close()
                Else
                    ' Any view that is not a ConfigurationLightBox is cast to
                    ' ConfigurationLightBox2, so any other UIElement type makes CType throw
                    ' InvalidCastException.
                    Dim messageLightBox As ConfigurationLightBox2
                    messageLightBox = CType(_view, ConfigurationLightBox2)
                    messageLightBox.WindowClose()
                End If
            End If
        End Sub

        Private Sub OnAccept(ByVal parameters As Object)
            ' With True, WindowClose keeps the window open while validation errors exist, and
            ' LightBoxResult stays True until another command runs.
            Me.LightBoxResult = True
            If _view IsNot Nothing Then
                If TypeOf _view Is ConfigurationLightBox Then
                    Dim messageLightBox As ConfigurationLightBox
                    messageLightBox = CType(_view, ConfigurationLightBox)
                    ' ConfigurationLightBox is closed directly, so the WindowClose path used for
                    ' ConfigurationLightBox2 is not involved.
                    messageLightBox.Close()
                Else
                    Dim messageLightBox As ConfigurationLightBox2
                    messageLightBox = CType(_view, ConfigurationLightBox2)
                    messageLightBox.WindowClose()
                End If
            End If
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Passes on the value of LightBoxResult taken at the moment WindowClosed is raised.
    ''' </summary>
    Public Class LightBoxClosedEventArgs
        Inherits System.EventArgs

        Private _result As Boolean = False

        Public Sub New(ByVal result As Boolean)
            _result = result
        End Sub

        Public ReadOnly Property LightBoxResult() As Boolean
            Get
                Return _result
            End Get
        End Property
    End Class
End Namespace
