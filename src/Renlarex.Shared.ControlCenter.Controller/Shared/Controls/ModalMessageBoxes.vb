' Shows modal message boxes and question dialogs, and turns the button the user presses into a
' yes, no or cancel answer. The public shared functions of ModalMessageBoxes prepare the texts and
' then call ShowModalMessageBox. That method asks the host for a CustomMessageBoxViewModel, picks
' which buttons it shows through a numeric layout code, and subscribes MessageBoxOnClose to its
' StateChanged event. The view model's commands raise StateChanged, and the handler stores the
' reported state in the shared _messageBoxState field. In the classic design the caller polls that
' field until it leaves Waiting; in the new design the box is opened through
' PartHelperPublic.OpenMessagebox instead, and the field is read afterwards.
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Models
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports System.Windows.Input
Imports System.Windows

Namespace [Shared].Controls

    ''' <summary>
    ''' Holds the bindable state of one message box: texts, button visibilities and captions, icon
    ''' path, and three commands. Setting Type applies presets through SetType, so any property
    ''' assigned after Type overrides those presets.
    ''' </summary>
    Public Class CustomMessageBoxViewModel
        Inherits ViewModelBase


        ''' <summary>
        ''' withNewDesign only decides which event Close raises: CloseIfValidEvent when True,
        ''' CloseEvent when False. The commands are created here, so the command properties are
        ''' never Nothing once the object exists.
        ''' </summary>
        Public Sub New(Optional ByVal withNewDesign As Boolean = False)
            _openNewDesignLightBox = withNewDesign
            InitCommands()
        End Sub

#Region "Properties"

#Region "Private Variablen"
        Private _name As String
        Private _title As String
        ''' <summary>
        ''' Backs the MessageFooter property; the class has no property named Message.
        ''' </summary>
        Private _message As String
        Private _messageHeader As String
        Private _warnings As DialogErrorItems
        Private _type As MessageType
        ''' <summary>
        ''' Starts True to match the visible third button; the HasCancelButton setter keeps this
        ''' field and Button3Visibility in step.
        ''' </summary>
        Private _hasCancelButton As Boolean = True
        Private _isDefaultButton1 As Boolean = False
        Private _isDefaultButton2 As Boolean = False
        ''' <summary>
        ''' Visibilities are stored as the text of a WPF Visibility member name, "Visible" or
        ''' "Collapsed", rather than as the enum.
        ''' </summary>
        Private _button1Visibility As String = "Visible"
        Private _button2Visibility As String = "Visible"
        Private _button3Visibility As String = "Visible"
        Private _buttonText1 As String
        Private _buttonText2 As String
        Private _buttonText3 As String
        Private _imageSource As String
        Private _lightBox As ConfigurationLightBox
        Private _closeCommand As DelegateCommand
        Private _button1Command As DelegateCommand
        Private _button2Command As DelegateCommand
        ''' <summary>
        ''' Set once in the constructor and read only by Close.
        ''' </summary>
        Private _openNewDesignLightBox As Boolean

        Private _withDarkening As Boolean
#End Region

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
                Me.OnPropertyChanged("Name")
            End Set
        End Property

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value
                Me.OnPropertyChanged("Title")
            End Set
        End Property

        Public Property Warnings() As DialogErrorItems
            Get
                Return _warnings
            End Get
            Set(value As DialogErrorItems)
                _warnings = value
                Me.OnPropertyChanged("Warnings")
            End Set
        End Property

        Public ReadOnly Property HasWarnings() As Boolean
            Get
                ' Nothing and an empty collection both give False, so callers may pass Nothing
                ' when there are no warnings.
                Return Me._warnings IsNot Nothing AndAlso Me._warnings.Count > 0
            End Get
        End Property

        Public Property MessageHeader() As String
            Get
                Return _messageHeader
            End Get
            Set(value As String)
                _messageHeader = value
                Me.OnPropertyChanged("MessageHeader")
            End Set
        End Property

        Public Property MessageFooter() As String
            Get
                Return _message
            End Get
            Set(value As String)
                _message = value
                Me.OnPropertyChanged("MessageFooter")
            End Set
        End Property

        Public Property Type() As MessageType
            Get
                Return _type
            End Get
            Set(value As MessageType)
                _type = value
                ' SetType runs before the Type notification, so listeners on Type see the button
                ' and icon presets already applied.
                SetType(_type)
                Me.OnPropertyChanged("Type")
            End Set
        End Property

        Public Property HasCancelButton() As Boolean
            Get
                Return _hasCancelButton
            End Get
            Set(value As Boolean)
                _hasCancelButton = value
                'Jede Messagebox benötigt einen CancelButton
                'Aus diesem Grund check ich dies auch wenn das Property auf false
                'gesetzt wird um einen fehler zu vermeiden
                Select Case Type
                    Case MessageType.[Error]
                        _hasCancelButton = True
                    Case MessageType.Warning
                        _hasCancelButton = True
                    Case MessageType.Information
                        _hasCancelButton = True
                End Select

                ' For Question, QuestionYesNo, UserHelp and UserHelpYesNo the assigned value is
                ' kept, so False collapses the third button. For example, ShowModalMessageBox
                ' layout 1 on a box whose Type is UserHelp hides that button and leaves only the
                ' yes and no buttons.
                If Not _hasCancelButton Then
                    Button3Visibility = "Collapsed"
                Else
                    Button3Visibility = "Visible"
                End If
                OnPropertyChanged("Button3Visibility")
            End Set
        End Property

        ''' <summary>
        ''' Marks button 1 as the default; ShowModalMessageBox sets this to True for layouts 1, 2
        ''' and 3.
        ''' </summary>
        Public Property IsDefaultButton1() As Boolean
            Get
                Return _isDefaultButton1
            End Get
            Set(value As Boolean)
                _isDefaultButton1 = value
                Me.OnPropertyChanged("IsDefaultButton1")
            End Set
        End Property

        Public Property IsDefaultButton2() As Boolean
            Get
                Return _isDefaultButton2
            End Get
            Set(value As Boolean)
                _isDefaultButton2 = value
                Me.OnPropertyChanged("IsDefaultButton2")
            End Set
        End Property

        Public Property Button1Visibility() As String
            Get
                Return _button1Visibility
            End Get
            Set(value As String)
                _button1Visibility = value
                Me.OnPropertyChanged("Button1Visibility")
            End Set
        End Property

        Public Property Button2Visibility() As String
            Get
                Return _button2Visibility
            End Get
            Set(value As String)
                _button2Visibility = value
                Me.OnPropertyChanged("Button2Visibility")
            End Set
        End Property

        Public Property Button3Visibility() As String
            Get
                Return _button3Visibility
            End Get
            Set(value As String)
                _button3Visibility = value
                Me.OnPropertyChanged("Button3Visibility")
            End Set
        End Property

        Public Property ButtonText1() As String
            Get
                Return _buttonText1
            End Get
            Set(value As String)
                _buttonText1 = value
                Me.OnPropertyChanged("ButtonText1")
            End Set
        End Property

        Public Property ButtonText2() As String
            Get
                Return _buttonText2
            End Get
            Set(value As String)
                _buttonText2 = value
                Me.OnPropertyChanged("ButtonText2")
            End Set
        End Property

        Public Property ButtonText3() As String
            Get
                Return _buttonText3
            End Get
            Set(value As String)
                _buttonText3 = value
                Me.OnPropertyChanged("ButtonText3")
            End Set
        End Property

        Public Property ImageSource() As String
            Get
                Return _imageSource
            End Get
            Set(value As String)
                _imageSource = value
                Me.OnPropertyChanged("ImageSource")
            End Set
        End Property

        Public ReadOnly Property CopyButtonText() As String
            Get
                Return My.Resources.Copy
            End Get
        End Property

        Public Property WithDarkening() As Boolean
            Get
                Return _withDarkening
            End Get
            Set(value As Boolean)
                _withDarkening = value
                Me.OnPropertyChanged("WithDarkening")
            End Set
        End Property
#End Region

#Region "Commands"
        ''' <summary>
        ''' Exposed as ICommand for binding; the DelegateCommand instances behind these properties
        ''' come from InitCommands.
        ''' </summary>
        Public ReadOnly Property CloseCommand() As ICommand
            Get
                Return _closeCommand
            End Get
        End Property

        Public ReadOnly Property Button1Command() As ICommand
            Get
                Return _button1Command
            End Get
        End Property

        Public ReadOnly Property Button2Command() As ICommand
            Get
                Return _button2Command
            End Get
        End Property

        ''' <summary>
        ''' Bound to CloseCommand. Aborted is raised before CloseEvent, so the StateChanged handler
        ''' in ModalMessageBoxes records the state and detaches before the box closes. That handler
        ''' does not call Close for Aborted, because this method raises the close event itself.
        ''' </summary>
        Public Sub OnClose(ByVal parametrs As Object)
            RaiseEvent StateChanged(Me, New StateChangedEventArgs(StateChangedEventArgs.CustomMessageBoxState.Aborted))
            RaiseEvent CloseEvent(Me)
        End Sub

        ''' <summary>
        ''' Raises Button1 for the one-button types Error, Warning and Information, where SetType
        ''' leaves only button 3, captioned Ok, visible. Raises Aborted for the question and help
        ''' types.
        ''' </summary>
        Public Sub Closed()
            Select Case Type
                Case MessageType.[Error], MessageType.Warning, MessageType.Information
                    RaiseEvent StateChanged(Me, New StateChangedEventArgs(StateChangedEventArgs.CustomMessageBoxState.Button1))
                Case Else
                    RaiseEvent StateChanged(Me, New StateChangedEventArgs(StateChangedEventArgs.CustomMessageBoxState.Aborted))
            End Select
        End Sub


        ''' <summary>
        ''' Only reports the press; the box stays open until a StateChanged handler calls Close, as
        ''' MessageBoxOnClose does for Button1 and Button2.
        ''' </summary>
        Private Sub OnButton1(ByVal parametrs As Object)
            RaiseEvent StateChanged(Me, New StateChangedEventArgs(StateChangedEventArgs.CustomMessageBoxState.Button1))
        End Sub

        Private Sub OnButton2(ByVal parametrs As Object)
            RaiseEvent StateChanged(Me, New StateChangedEventArgs(StateChangedEventArgs.CustomMessageBoxState.Button2))
        End Sub

        Private Sub InitCommands()
            _closeCommand = New DelegateCommand(AddressOf OnClose)
            _button1Command = New DelegateCommand(AddressOf OnButton1)
            _button2Command = New DelegateCommand(AddressOf OnButton2)
        End Sub

        ''' <summary>
        ''' Picks the event by the design flag fixed in the constructor. This method only raises the
        ''' event; closing the window is left to the subscribers.
        ''' </summary>
        Public Sub Close()
            If _openNewDesignLightBox Then
                RaiseEvent CloseIfValidEvent(Me)
            Else
                RaiseEvent CloseEvent(Me)
            End If
        End Sub

#End Region

#Region "Hilfsmethoden"
        ''' <summary>
        ''' Presets per type: Error, Warning and Information collapse buttons 1 and 2 and caption
        ''' button 3 Ok. Question and UserHelp collapse only button 1 and caption button 3 Cancel.
        ''' QuestionYesNo and UserHelpYesNo change no visibility, and any other value changes
        ''' nothing. Buttons are only ever collapsed here, so switching Type from Error to
        ''' QuestionYesNo keeps buttons 1 and 2 collapsed.
        ''' </summary>
        Private Sub SetType(messageType As MessageType)
            Select Case messageType
                Case MessageType.[Error]
                    Button1Visibility = "Collapsed"
                    Button2Visibility = "Collapsed"
                    ButtonText3 = My.Resources.Ok
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/error_48.png"
                Case MessageType.Warning
                    Button1Visibility = "Collapsed"
                    Button2Visibility = "Collapsed"
                    ButtonText3 = My.Resources.Ok
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/warning_48.png"
                Case MessageType.Question
                    Button1Visibility = "Collapsed"
                    ButtonText3 = My.Resources.Cancel
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/warning_48.png"
                Case MessageType.QuestionYesNo
                    ButtonText3 = My.Resources.Cancel
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/warning_48.png"
                Case MessageType.Information
                    Button1Visibility = "Collapsed"
                    Button2Visibility = "Collapsed"
                    ButtonText3 = My.Resources.Ok
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/info_48.png"
                Case MessageType.UserHelp
                    Button1Visibility = "Collapsed"
                    ButtonText3 = My.Resources.Cancel
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/help_48.png"
                Case MessageType.UserHelpYesNo
                    ButtonText3 = My.Resources.Cancel
                    ImageSource = "/Renlarex.Shared.ControlCenter.Controller;component/Images/help_48.png"
            End Select

        End Sub
#End Region

#Region "Events"
        ''' <summary>
        ''' Handlers receive the sender and the new state; ModalMessageBoxes casts the sender back
        ''' to CustomMessageBoxViewModel.
        ''' </summary>
        Public Delegate Sub StateChangedHandler(sender As Object, e As StateChangedEventArgs)

        Public Event StateChanged As StateChangedHandler

        Public Event CloseEvent(sender As Object)

        ''' <summary>
        ''' Raised by Close instead of CloseEvent when the view model was built with withNewDesign
        ''' True.
        ''' </summary>
        Public Event CloseIfValidEvent(sender As Object)
#End Region
    End Class

    ''' <summary>
    ''' Carries the outcome of one message box from the view model to ModalMessageBoxes.
    ''' </summary>
    Public Class StateChangedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Waiting, Button1, Button2 and Aborted take the values 0 to 3, and the aliases reuse
        ''' those values. So a state created as Ok or Close matches Case Button1, and one created as
        ''' Activate matches Case Button2.
        ''' </summary>
        Public Enum CustomMessageBoxState
            Waiting
            Button1
            Button2
            Aborted
            ' Names of another version (009): None is the open box; Ok/ButtonOk and Close are the
            ' first button, ButtonCancel and Activate the second.
            None = Waiting
            Ok = Button1
            ButtonOk = Button1
            ButtonCancel = Button2
            Close = Button1
            Activate = Button2
        End Enum

        Sub New(ByVal newState As CustomMessageBoxState)
            Me.State = newState
        End Sub

        Public Property State As CustomMessageBoxState

    End Class

End Namespace

Namespace [Shared].Controls
    ''' <summary>
    ''' Has only shared members and a private constructor, so it serves as a set of static helpers
    ''' and is never instantiated.
    ''' </summary>
    Public Class ModalMessageBoxes

        ''' <summary>
        ''' A single shared slot for the answer of the box being shown. MessageBoxOnClose writes it,
        ''' and ShowModalMessageBox polls and returns it; it is reset to Waiting before and after
        ''' each box.
        ''' </summary>
        Private Shared _messageBoxState As StateChangedEventArgs.CustomMessageBoxState

        Private Sub New()
        End Sub


#Region "YesNoQuestion"
        ''' <summary>
        ''' Zeigt eine Messagebox an, die eine Frage mit Ja und Nein button darstellt (kein Abbrechen-Button). 
        ''' Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="host">Das aufrufende Formular als Host. Dies ist eine Notwendige Information für die Berechtigungen.</param>
        ''' <param name="parent">Das übergeordnete Formular</param>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        ''' <param name="yesText">Optional: Der Text, der im Yes-Buttonanzuzeigen ist (um leerzeichen im Button zu vermeiden kann ein  Space angfegangt werden )</param>
        ''' <param name="noText">Optional: Der Text, der im No-Button anzuzeigen ist</param>
        ''' <returns>Das Ergebnis als MessageYesNoCancelEnum</returns>
        Public Shared Function YesNoQuestion(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal yesText As String = "", Optional ByVal noText As String = "", Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes

            ' Fills empty button captions with the Yes and No resource texts and makes sure the
            ' question carries a question mark; all three arguments are ByRef and are rewritten in
            ' place.
            NormalQuestionParams(yesText, noText, messageText)

            ' Type 1 hides the cancel button. Closing the box without a button counts as No.
            Select Case ShowModalMessageBox(1, host, parent, "", messageText, MessageType.UserHelp, "", yesText, noText, False, withDarkening, showInNewDesign)
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    result = MessageYesNoCancelEnum.Yes
                Case StateChangedEventArgs.CustomMessageBoxState.Button2
                    result = MessageYesNoCancelEnum.No
                Case StateChangedEventArgs.CustomMessageBoxState.Aborted
                    result = MessageYesNoCancelEnum.No
            End Select

            Return result
        End Function
#End Region

#Region "YesNoCancelQuestion"
        ''' <summary>
        ''' Zeigt eine Messagebox an, die eine Frage mit Ja, Nein und Abbrechen Button darstellt. Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        ''' <param name="yesText">Optional: Der Text, der im Yes-Button anzuzeigenist (um leerzeichen im Button zu vermeiden kann ein  Space angfegangt werden )</param>
        ''' <param name="noText">Optional: Der Text, der im No-Button anzuzeigen ist</param>
        ''' <returns>Das Ergebnis als MessageYesNoCancelEnum</returns>
        Public Shared Function YesNoCancelQuestion(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal yesText As String = "", Optional ByVal noText As String = "", Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes

            NormalQuestionParams(yesText, noText, messageText)

            ' Layout 2 shows both answer buttons and keeps the cancel button visible. Waiting and
            ' Aborted both become Cancel, so any outcome without a yes or no press cancels.
            Select Case ShowModalMessageBox(2, host, parent, "", messageText, MessageType.UserHelp, "", yesText, noText, False, withDarkening, showInNewDesign)
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    result = MessageYesNoCancelEnum.Yes
                Case StateChangedEventArgs.CustomMessageBoxState.Button2
                    result = MessageYesNoCancelEnum.No
                Case StateChangedEventArgs.CustomMessageBoxState.Waiting, StateChangedEventArgs.CustomMessageBoxState.Aborted
                    result = MessageYesNoCancelEnum.Cancel
            End Select

            Return result
        End Function
#End Region

#Region "YesCancel"

        ''' <summary>
        ''' Zeigt eine Messagebox an mit einem Ja und einem Abbrechen-Button. Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        ''' <param name="yesText">Der Text, der im Yes-Button anzuzeigenist (um leerzeichen im Button zu vermeiden kann ein  Space angfegangt werden )</param>
        ''' <returns>See YesNoCancelQuestion</returns>
        Public Shared Function YesCancelQuestion(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal yesText As String = "", Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes
            ' A variable is needed here because NormalQuestionParams takes noText ByRef.
            Dim noText As String = ""

            NormalQuestionParams(yesText, noText, messageText)

            ' Button 2 is collapsed for type 3, so only Button1 or Aborted can come back, or
            ' Waiting when the new design returns unanswered. Only Button1 gives Yes.
            Select Case ShowModalMessageBox(3, host, parent, "", messageText, MessageType.UserHelp, "", yesText, "", False, withDarkening, showInNewDesign)
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    result = MessageYesNoCancelEnum.Yes
                Case StateChangedEventArgs.CustomMessageBoxState.Waiting, StateChangedEventArgs.CustomMessageBoxState.Aborted
                    result = MessageYesNoCancelEnum.Cancel
            End Select

            Return result
        End Function

#End Region

#Region "NEW CONTROLLER API"

#Region "YesCancel with Warnings"

        ''' <summary>
        ''' Follows the same flow as YesCancelQuestion, but the box is always shown in the new
        ''' design and the warnings list is passed to the host with it.
        ''' </summary>
        Public Shared Function YesCancelQuestionWithWarnings(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, ByVal warnings As DialogErrorItems, Optional ByVal yesText As String = "", Optional ByVal withDarkening As Boolean = True) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes
            Dim noText As String = ""

            NormalQuestionParams(yesText, noText, messageText)

            Select Case ShowModalMessageBox(3, host, parent, "", messageText, MessageType.UserHelp, "", yesText, "", False, withDarkening, True, warnings)
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    result = MessageYesNoCancelEnum.Yes
                Case StateChangedEventArgs.CustomMessageBoxState.Waiting, StateChangedEventArgs.CustomMessageBoxState.Aborted
                    result = MessageYesNoCancelEnum.Cancel
            End Select

            Return result
        End Function

#End Region

#Region "YesNo with Header, Footer and Warnings"

        ''' <summary>
        ''' Unlike the other question helpers, this skips NormalQuestionParams: header, footer and
        ''' captions are passed exactly as given. No question mark is appended, and empty captions
        ''' are not replaced here with the Yes and No resources. Layout 1 hides the cancel button on
        ''' a UserHelp box, and every outcome other than Button1 counts as No.
        ''' </summary>
        Public Shared Function YesNoQuestionWithWarnings(ByVal host As IHost, ByVal parent As UIElement, ByVal messageTextHeader As String, ByVal messageTextFooter As String, ByVal warnings As DialogErrorItems, ByVal messageTitle As String, ByVal yesText As String, ByVal noText As String, Optional ByVal withDarkening As Boolean = True) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes

            Select Case ShowModalMessageBox(1, host, parent, messageTextHeader, messageTextFooter, MessageType.UserHelp, messageTitle, yesText, noText, False, withDarkening, True, warnings)
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    result = MessageYesNoCancelEnum.Yes
                Case StateChangedEventArgs.CustomMessageBoxState.Button2
                    result = MessageYesNoCancelEnum.No
                Case StateChangedEventArgs.CustomMessageBoxState.Waiting, StateChangedEventArgs.CustomMessageBoxState.Aborted
                    result = MessageYesNoCancelEnum.No
            End Select

            Return result

        End Function
#End Region

#Region "Ok  with Header, Footer and Warnings"

        ''' <summary>
        ''' Shows an information box in layout 0, always in the new design, with okText as the first
        ''' button caption. The returned value is Yes whatever state the box ends in.
        ''' </summary>
        Public Shared Function OkQuestionWithWarnings(ByVal host As IHost, ByVal parent As UIElement, ByVal messageTextHeader As String, ByVal messageTextFooter As String, ByVal warnings As DialogErrorItems, ByVal messageTitle As String, ByVal okText As String, Optional ByVal withDarkening As Boolean = True) As MessageYesNoCancelEnum
            Dim result As MessageYesNoCancelEnum = MessageYesNoCancelEnum.Yes

            Dim r As StateChangedEventArgs.CustomMessageBoxState = ShowModalMessageBox(0, host, parent, messageTextHeader, messageTextFooter, MessageType.Information, messageTitle, okText, "", False, withDarkening, True, warnings)

            Return result

        End Function
#End Region

#End Region

        ''' <summary>
        ''' Callers must pass strings that are not Nothing, since Length and Trim are called on
        ''' them; the optional parameters default to empty strings. The message is trimmed before
        ''' the check, so trailing spaces after a final question mark do not hide it.
        ''' </summary>
        Private Shared Sub NormalQuestionParams(ByRef yesText As String, ByRef noText As String, ByRef messageText As String)
            If yesText.Length = 0 Then yesText = My.Resources.Yes
            If noText.Length = 0 Then noText = My.Resources.No

            messageText = messageText.Trim()
            Dim pointFound As Boolean = False
            ' Splitting on Environment.NewLine lets a question mark at the end of any line count,
            ' not only on the last line.
            Dim lines() As String = messageText.Split(New String() {Environment.NewLine}, System.StringSplitOptions.None)
            If lines.Length > 0 Then
                For cc As Integer = 0 To lines.Length - 1
                    If lines(cc).TrimEnd().EndsWith("?") Then
                        pointFound = True
                        Exit For
                    End If
                Next
            End If
            ' For example, "Save changes" becomes "Save changes?". But "Delete item?" + NewLine +
            ' "This cannot be undone." stays unchanged, because its first line ends with a
            ' question mark after TrimEnd.
            If Not messageText.EndsWith("?") And Not pointFound Then messageText = messageText & "?"
        End Sub

#Region "Info, Warning, Error"
        ''' <summary>
        ''' Information zur Anzeigen einer Information wie zb. "Successfully saved" usw. Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="host">Das aufrufende Formular als Host. Dies ist eine Notwendige Information für die Berechtigungen.</param>
        ''' <param name="parent">Das übergeordnete Formular</param>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        Public Shared Sub InfoMessage(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal showInNewDesign As Boolean = False)
            ' Layout 0 leaves the buttons as the host set them up, darkening is always on, and the
            ' returned state is discarded. Without the new design the call still blocks until the
            ' box reports a state.
            ShowModalMessageBox(0, host, parent, "", messageText, MessageType.Information, "", "", "", False, True, showInNewDesign)
        End Sub

        ''' <summary>
        ''' Information zur Warnung. Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="host">Das aufrufende Formular als Host. Dies ist eine Notwendige Information für die Berechtigungen.</param>
        ''' <param name="parent">Das übergeordnete Formular</param>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        Public Shared Sub WarningMessage(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal showInNewDesign As Boolean = False)
            ' Same as InfoMessage, but with MessageType.Warning.
            ShowModalMessageBox(0, host, parent, "", messageText, MessageType.Warning, "", "", "", False, True, showInNewDesign)
        End Sub

        ''' <summary>
        ''' Information bezüglich eines Fehlers. Falls kein Parent existiert, kann dafür 'Nothing' übergeben werden.
        ''' </summary>
        ''' <param name="host">Das aufrufende Formular als Host. Dies ist eine Notwendige Information für die Berechtigungen.</param>
        ''' <param name="parent">Das übergeordnete Formular</param>
        ''' <param name="messageText">Der anzuzeigende Text</param>
        Public Shared Sub ErrorMessage(ByVal host As IHost, ByVal parent As UIElement, ByVal messageText As String, Optional ByVal showInNewDesign As Boolean = False)
            ' Same as InfoMessage, but with MessageType.Error.
            ShowModalMessageBox(0, host, parent, "", messageText, MessageType.[Error], "", "", "", False, True, showInNewDesign)
        End Sub
#End Region

#Region "Show"
        ''' <summary>
        ''' ModalMessageBox anzeigen
        ''' </summary>
        ''' <param name="messageFooter">Angezeigter Text</param>
        ''' <param name="boxType">Messagetype</param>
        ''' <param name="title">Titel</param>
        ''' <param name="button1Text">Text Button1</param>
        ''' <param name="button2Text">Text Button2</param>
        ''' <param name="cancelButton">Abbruchbutton?</param>
        Private Shared Function ShowModalMessageBox(ByVal newType As Integer, ByVal host As IHost, ByVal parent As UIElement, ByVal messageHeader As String, ByVal messageFooter As String, ByVal boxType As MessageType, Optional ByVal title As String = "", Optional ByVal button1Text As String = "", Optional ByVal button2Text As String = "", Optional ByVal cancelButton As Boolean = False, Optional ByVal withDarkening As Boolean = True, Optional ByVal showInNewDesign As Boolean = False, Optional ByVal warnings As DialogErrorItems = Nothing) As StateChangedEventArgs.CustomMessageBoxState
            ' Reset before the host is asked for the box, so a state left over from an earlier box
            ' cannot end the wait below immediately.
            _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
            ' The host builds the view model from these arguments. For layouts 1 to 3,
            ' HasCancelButton is then set again below, whatever cancelButton was.
            Dim messageBoxViewModel As CustomMessageBoxViewModel = host.ShowCustomMessageBox(parent, messageHeader, messageFooter, boxType, title, button1Text, button2Text, cancelButton, withDarkening, showInNewDesign, warnings)

            ' The layouts run after the host has set up the box, so they override its presets. For
            ' example, if Type is UserHelp, SetType collapsed button 1, and layouts 1 to 3 make it
            ' visible again. Layout 0 and any other number change nothing.
            Select Case newType
                Case 1
                    messageBoxViewModel.Button1Visibility = "Visible"
                    messageBoxViewModel.Button2Visibility = "Visible"
                    messageBoxViewModel.HasCancelButton = False
                    messageBoxViewModel.IsDefaultButton1 = True

                Case 2
                    messageBoxViewModel.Button1Visibility = "Visible"
                    messageBoxViewModel.Button2Visibility = "Visible"
                    messageBoxViewModel.HasCancelButton = True
                    messageBoxViewModel.IsDefaultButton1 = True

                Case 3
                    messageBoxViewModel.Button1Visibility = "Visible"
                    ' Yes and cancel only: button 2 is collapsed whatever the caller passed as its
                    ' caption.
                    messageBoxViewModel.Button2Visibility = "Collapsed"
                    messageBoxViewModel.HasCancelButton = True
                    messageBoxViewModel.IsDefaultButton1 = True

                Case Else
            End Select


            ' Must be attached before the wait. Within this class only MessageBoxOnClose moves
            ' _messageBoxState off Waiting, so without it the loop below would never end.
            AddHandler messageBoxViewModel.StateChanged, AddressOf MessageBoxOnClose

            If Not showInNewDesign Then
                ' Each pass calls UIHelper.DoEvents with ApplicationIdle priority and then sleeps
                ' 10 ms. The loop ends only when MessageBoxOnClose stores a state other than
                ' Waiting, so the button commands must get to run during these calls.
                While _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
                    UIHelper.DoEvents(DispatcherPriority.ApplicationIdle)
                    System.Threading.Thread.Sleep(10)
                End While
            Else
                ' In the new design the wait loop is skipped. The state read next is whatever
                ' MessageBoxOnClose stored before OpenMessagebox returned, or Waiting if nothing
                ' was stored.
                PartHelperPublic.OpenMessagebox(host.AppInfo, parent, True, messageBoxViewModel, host.AccessFormHandle, Nothing)
            End If


            ' Copied before the reset, so the answer is returned while the shared field goes back
            ' to Waiting for the next box.
            Dim t As StateChangedEventArgs.CustomMessageBoxState = _messageBoxState
            _messageBoxState = StateChangedEventArgs.CustomMessageBoxState.Waiting
            Return t
        End Function

        Private Shared Sub MessageBoxOnClose(sender As Object, args As StateChangedEventArgs)

            ' The sender must be a CustomMessageBoxViewModel. The handler removes itself first, so
            ' only the first state a box reports is recorded; a later StateChanged from the same
            ' box, such as one raised by Closed, no longer reaches it.
            Dim msgBoxModel = TryCast(sender, CustomMessageBoxViewModel)
            RemoveHandler msgBoxModel.StateChanged, AddressOf MessageBoxOnClose

            ' Only button presses close the box here. Aborted comes from OnClose, which raises
            ' CloseEvent itself, and Waiting closes nothing.
            Select Case args.State
                Case StateChangedEventArgs.CustomMessageBoxState.Button1
                    msgBoxModel.Close()
                Case StateChangedEventArgs.CustomMessageBoxState.Button2
                    msgBoxModel.Close()
            End Select

            ' Written last, after Close has been raised, so the wait loop in ShowModalMessageBox
            ' ends only once the box has been asked to close.
            _messageBoxState = args.State
        End Sub
#End Region

    End Class
End Namespace
