' Holds the view model's state: the part model and presenter it edits, the GUID used to find the
' part's BasePartService, its visibility, and the properties bound by the in-control message box.
' The constructor keeps the given synchronization context, or the current one when none is given.
' It creates the complete operator list used for info texts and then runs the parameterless
' Initialize before InitCommands. Initialize(part, presenter) must still be called before
' filtering works.
Imports System.Windows
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Core.Interfaces
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls.FilterConfiguration

    ''' <summary>
    ''' ViewModel for FilterConfigurationControl
    ''' </summary>
    Partial Friend Class FilterConfigurationViewModel2

        Inherits ViewModelBase

#Region "Fields"

        ''' <summary>
        ''' SynchronizationContext.Current may be Nothing on a thread without a context, so this
        ''' field can be Nothing.
        ''' </summary>
        Private ReadOnly _synchronizationContext As System.Threading.SynchronizationContext
        ''' <summary>
        ''' Created once and reused by every CreateInfoText call to describe the operators.
        ''' </summary>
        Private ReadOnly _operatorsComplete As FilterOperatorCollection

        ''' <summary>
        ''' Callback of the most recent OpenInputBox, run by the OK and Cancel commands. It is
        ''' Nothing until the first box opens.
        ''' </summary>
        Private _processMessageResultMethod As Action(Of Boolean)
#End Region

#Region "Constructors"

        Public Sub New(ByVal syncContext As System.Threading.SynchronizationContext)
            _synchronizationContext = If(syncContext, System.Threading.SynchronizationContext.Current)

            _operatorsComplete = New FilterOperatorCollection()

            ' Initialize creates FilterItems and the other collections before the commands and any
            ' handler can use them.
            Initialize()
            InitCommands()
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Set only by Initialize(part, presenter) for a part with filterable fields. Several
        ''' methods read Model.GetType() without checking it for Nothing.
        ''' </summary>
        Friend Property Model As Part
        Friend Property Presenter As IPartControl
        Public Property FieldsSource As ObservableCollectionEx(Of FieldElement)

        Private _serviceGuid As Guid

        ''' <summary>
        ''' Copied from the presenter. It is the key under which ServiceManager returns the part's
        ''' BasePartService.
        ''' </summary>
        Public Property ServiceGuid As Guid
            Get
                Return _serviceGuid
            End Get
            Set(value As Guid)
                SetValue(_serviceGuid, value)
            End Set
        End Property

        Public ReadOnly Property SynchronizationContext As System.Threading.SynchronizationContext
            Get
                Return _synchronizationContext
            End Get
        End Property

        Private _isVisible As Boolean

        Public Property IsVisible As Boolean
            Get
                Return _isVisible
            End Get
            Set(value As Boolean)
                SetValue(_isVisible, value)
            End Set
        End Property

#Region "Messagebox"

        Private _messageCancelButtonText As String

        Public Property MessageCancelButtonText As String
            Get
                Return _messageCancelButtonText
            End Get
            Set(value As String)
                SetValue(_messageCancelButtonText, value)
            End Set
        End Property

        Private _messageOkButtonText As String

        Public Property MessageOkButtonText As String
            Get
                Return _messageOkButtonText
            End Get
            Set(value As String)
                SetValue(_messageOkButtonText, value)
            End Set
        End Property

        Private _messageInputValue As String

        ''' <summary>
        ''' Two-way value of the box's input field. SaveCustomFilter reads it as the new filter's
        ''' name and clears it afterwards.
        ''' </summary>
        Public Property MessageInputValue As String
            Get
                Return _messageInputValue
            End Get
            Set(value As String)
                SetValue(_messageInputValue, value)
            End Set
        End Property

        Private _isMessageOpen As Boolean

        Public Property IsMessageOpen As Boolean
            Get
                Return _isMessageOpen
            End Get
            Set(value As Boolean)
                SetValue(_isMessageOpen, value)
            End Set
        End Property

        Private _messageHasInputField As Boolean

        ''' <summary>
        ''' True only when OpenInputBox received a non-empty label.
        ''' </summary>
        Public Property MessageHasInputField As Boolean
            Get
                Return _messageHasInputField
            End Get
            Set(value As Boolean)
                SetValue(_messageHasInputField, value)
            End Set
        End Property

        Private Property _messageInputLabel As String

        Public Property MessageInputLabel As String
            Get
                Return _messageInputLabel
            End Get
            Set(value As String)
                SetValue(_messageInputLabel, value)
            End Set
        End Property

        Private _messageText As String

        Public Property MessageText As String
            Get
                Return _messageText
            End Get
            Set(value As String)
                SetValue(_messageText, value)
            End Set
        End Property

        Private _messageTitle As String

        Public Property MessageTitle As String
            Get
                Return _messageTitle
            End Get
            Set(value As String)
                SetValue(_messageTitle, value)
            End Set
        End Property
#End Region
#End Region
    End Class
End Namespace
