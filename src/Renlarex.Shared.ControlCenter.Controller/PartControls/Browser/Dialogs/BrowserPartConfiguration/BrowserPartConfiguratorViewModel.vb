' Holds an editable copy of a browser part's settings for the configuration dialog and raises
' property change notifications for bindings. Initialize copies the values in once from the
' BrowserPart, and BrowserPartConfigurator reads them back when OK is pressed. Visibility flags
' taken from the part decide which fields the user may change. Validate supplies an error message
' for each property, and the Url and HeadlinesOnly setters mark the model dirty.
Namespace PartControls.Browser.Dialogs.BrowserPartConfiguration

    Friend Class BrowserPartConfiguratorViewModel
        Inherits Renlarex.Shared.Presentation.Infrastructure.ViewModelBase

#Region "Constants"

        ''' <summary>
        ''' Shown in place of an empty URL; BrowserPartConfigurator turns this exact value back into
        ''' an empty string when it saves.
        ''' </summary>
        Friend Const DefaultUrl As String = "http://"

#End Region

#Region "Fields"

        Private _title As String
        Private _url As String
        Private _isUrlVisible As Boolean
        Private _followLinks As Boolean
        Private _isFollowLinksVisible As Boolean
        Private _headlinesOnly As Boolean
        Private _isTitleEditVisible As Boolean

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Title editing is offered only when the runtime type name of the host contains
        ''' ControlCenterPresenter; for any other host IsTitleEditVisible stays False.
        ''' </summary>
        Public Sub New(ByVal _host As IHost)
            If _host.GetType.Name.Contains("ControlCenterPresenter") Then
                Me.IsTitleEditVisible = True
            End If

        End Sub

        ''' <summary>
        ''' Convenience overload that runs the host check and then copies the part's values.
        ''' </summary>
        Public Sub New(ByVal part As Renlarex.Shared.RealTimeData.Common.BrowserPart, ByVal _host As IHost)

            Me.New(_host)

            Initialize(part)
        End Sub

#End Region

#Region "Initialization"

        Public Overloads Sub Initialize(ByVal part As Renlarex.Shared.RealTimeData.Common.BrowserPart)
            If part Is Nothing Then
                Exit Sub
            End If

            ' IsInitialized turns a second call into a no-op, so values the user has already
            ' edited are not overwritten; a Nothing part returns before the flag is set, which
            ' leaves a later call free to initialize.
            If IsInitialized = False Then
                Title = part.Title
                Url = part.Url
                IsUrlVisible = part.CanUserEditUrl
                FollowLinks = part.FollowLinks
                IsFollowLinksVisible = part.CanUserEditFollowLinks
                HeadlinesOnly = part.ShowHeadlinesOnly

                IsInitialized = True
            End If
        End Sub

#End Region

#Region "Properties"

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
                OnPropertyChanged("Title")
            End Set
        End Property

        Public Property Url() As String
            Get
                Dim _url As String = Me._url

                If String.IsNullOrEmpty(_url) Then
                    _url = DefaultUrl
                End If

                Return _url
            End Get
            Set(ByVal value As String)
                ' Setting Url marks the model dirty, even when the assignment comes from
                ' Initialize.
                _url = value
                IsDirty = True
                OnPropertyChanged("Url")
            End Set
        End Property

        Public Property IsUrlVisible() As Boolean
            Get
                Return _isUrlVisible
            End Get
            Set(ByVal value As Boolean)
                _isUrlVisible = value
                OnPropertyChanged("IsUrlVisible")
            End Set
        End Property

        Public Property FollowLinks() As Boolean
            Get
                Return _followLinks
            End Get
            Set(ByVal value As Boolean)
                _followLinks = value
                OnPropertyChanged("FollowLinks")
            End Set
        End Property

        Public Property IsFollowLinksVisible() As Boolean
            Get
                Return _isFollowLinksVisible
            End Get
            Set(ByVal value As Boolean)
                _isFollowLinksVisible = value
                OnPropertyChanged("IsFollowLinksVisible")
            End Set
        End Property

        Public Property HeadlinesOnly() As Boolean
            Get
                Return _headlinesOnly
            End Get
            Set(ByVal value As Boolean)
                _headlinesOnly = value
                ' Like Url, this setter sets IsDirty; Title and FollowLinks do not.
                IsDirty = True
                OnPropertyChanged("HeadlinesOnly")
            End Set
        End Property

        Public Property IsTitleEditVisible() As Boolean
            Get
                Return _isTitleEditVisible
            End Get
            Set(ByVal value As Boolean)
                _isTitleEditVisible = value
                OnPropertyChanged("IsTitleEditVisible")
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns the localized message for an invalid property and Nothing when the property is
        ''' valid, and any property name other than Title or Url counts as valid. For example, an
        ''' empty Title or a Url that ValidateUri rejects yields PleaseEnterValidValue.
        ''' </summary>
        Protected Overrides Function Validate(ByVal propertyName As String) As String
            Dim failed As Boolean = False

            Select Case propertyName
                Case "Title"
                    failed = String.IsNullOrEmpty(Title)

                Case "Url"
                    failed = Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.ValidateUri(Url, True)
            End Select

            If failed Then
                Return My.Resources.Resources.PleaseEnterValidValue
            End If

            Return Nothing
        End Function

#End Region

    End Class

End Namespace
