Imports System.Collections.ObjectModel
Imports System.Linq
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.TrafficLightConfiguration
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace PartControls.Link.Dialogs.LinkPartConfiguration
''' <summary>
''' * An instance of the LinkInfoItem class represents a single linklist element of the link part configuration.
'''  * It holds data from the LinkPartLink class and provides information for
'''  * showing and changing it in the designer.
''' </summary>
''' <remarks></remarks>
Friend Class LinkInfoItem
    Inherits ViewModelBase
    ''' <summary>
    ''' Compared against FunctionCall.Type in Title: only call types other than this one show the
    ''' link's stored Title.
    ''' </summary>
    Private Const ApplicationCall As Short = 1
    Private Const NoGroupName As String = ""
    ''' <summary>
    ''' Shown as a starting value when the link has no address. It reaches the link only if the
    ''' InternetLink setter runs.
    ''' </summary>
    Private Const DefaultUrl As String = "http://"

    Private _link As LinkPartLink
    Private _guid As String
    Private _groupTitle As String
    Private _internetLinkEditable As Boolean

    Private _position As Integer
    Private _titleButton As String
    Private _titleList As String
    Private _titleSymbol As String

    Private _fieldFilter As LinkPartLinkField
    Private _filterFields As ObservableCollection(Of FilterFieldPresenter)
    Private _hasFilterFields As Boolean
    Private _fieldFilterModel As FilterConfiguratorViewModel

    Private _trafficLightConfigurationPresenter As TrafficLightConfigurationPresenter
    Private _trafficLightFieldName As String
    Private _hasTrafficLightSettings As Boolean
    Private _trafficLightField As LinkPartLinkField

    ''' <summary>
    ''' init the inital values for the current instance
    ''' </summary>
    ''' <param name="link">an LinkPartLink instance containing the the root data of a specific button</param>
    ''' <param name="linkGuid">the guid of an link element</param>
    ''' <remarks></remarks>
    Public Sub New(link As LinkPartLink, linkGuid As String, internetLinkAllowed As Boolean)
        _internetLinkEditable = internetLinkAllowed
        _link = link
        _guid = linkGuid
        _hasFilterFields = False
        _hasTrafficLightSettings = False
        _fieldFilter = Nothing
        ' The collection must exist before InitFilterFields adds to it.
        _filterFields = New ObservableCollection(Of FilterFieldPresenter)()
        ' The titles are copied and edited locally. They reach the link only in UpdateSettings, so
        ' if that is never called the link's titles stay unchanged.
        _titleButton = _link.TitleButton
        _titleList = _link.TitleLink
        _titleSymbol = _link.TitleSymbol

        ' HasFilterFields and the traffic-light presenter are fixed here. Later changes to the
        ' link's fields are not picked up.
        Call InitFilterFields()
        Call InitTrafficLightSettings()
    End Sub

    ''' <summary>
    ''' gets indication whether the link supports Refresh
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsAutoRefreshAvailable As Boolean
        Get
            ' Refresh -1 marks a link without auto-refresh. Links that show an internet address
            ' never offer it. Because And is used, both sides are always evaluated.
            Return _link.Refresh <> -1 And Not IsInternetLinkVisible
        End Get
    End Property

    ''' <summary>
    ''' gets or sets whether the link should be refreshed automatically
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AutoRefreshEnabled As Boolean
        Get
            ' Only 1 counts as enabled, so 0 and -1 both read as False.
            Return _link.Refresh = 1
        End Get
        Set(value As Boolean)
            ' Either value written here replaces a stored -1.
            _link.Refresh = If(value, 1S, 0S)
            OnPropertyChanged("AutoRefreshEnabled")
        End Set
    End Property

    ''' <summary>
    ''' gets or sets the description string of the current link
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Description As String
        Get
            Return _link.Description
        End Get
        Set(value As String)
            ' Writes straight to the link, with no change notification.
            _link.Description = value
        End Set
    End Property

    ''' <summary>
    ''' gets collection of fields with filter types
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fields As ObservableCollection(Of FilterFieldPresenter)
        Get
            Return _filterFields
        End Get
    End Property

    ''' <summary>
    ''' gets or sets the titlename of a current Link group
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GroupTitle As String
        Get
            Return _groupTitle
        End Get
        Set(value As String)
            _groupTitle = value
            OnPropertyChanged("GroupTitle")
        End Set
    End Property

    ''' <summary>
    ''' gets the guid of current link item
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Guid As String
        Get
            Return _guid
        End Get
    End Property

    ''' <summary>
    ''' indicates whether the link have filtertype fields
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasFilterFields As Boolean
        Get
            Return _hasFilterFields
        End Get
    End Property

    ''' <summary>
    ''' gets transfer data whether a link shell be transfered from server to client
    ''' depend on individual permission
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasPermission As Boolean
        Get
            Return _link.HasPermission
        End Get
    End Property

    ''' <summary>
    ''' gets indication whether the link have Trafficlight settings
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasTrafficLightSettings As Boolean
        Get
            If _trafficLightConfigurationPresenter Is Nothing Then
                Return False
            End If
            ' False when no field of the link has TrafficLight other than -1.
            Return _trafficLightConfigurationPresenter.HasTrafficLightSettings
        End Get
    End Property

    ''' <summary>
    ''' gets or sets the internet link
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InternetLink As String
        Get
            ' A null or empty address reads as DefaultUrl.
            If String.IsNullOrEmpty(_link.FunctionCallParameter1) Then
                Return DefaultUrl
            End If
            Return _link.FunctionCallParameter1
        End Get
        Set(value As String)
            _link.FunctionCallParameter1 = value
            OnPropertyChanged("InternetLink")
        End Set
    End Property

    ''' <summary>
    ''' gets indication whether the internet link can be edited
    ''' </summary>
    Public ReadOnly Property InternetLinkEditable As Boolean
        Get
            Return _internetLinkEditable
        End Get
    End Property

    ''' <summary>
    ''' gets indication whether the internet link is visible
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsInternetLinkVisible As Boolean
        Get
            ' A link with no function call always shows the address field, whatever
            ' internetLinkAllowed was.
            If _link.FunctionCall Is Nothing Then
                Return True
            End If
            ' Otherwise only main links show it, and only when internet links were allowed at
            ' construction.
            Return _link.FunctionCall.Type = FunctionCallType.MainLink And _internetLinkEditable
        End Get
    End Property

    ''' <summary>
    ''' gets the current instance of the link data
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Metadata As LinkPartLink
        Get
            Return _link
        End Get
    End Property

    ''' <summary>
    ''' gets or sets the position current link
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Position As Integer
        Get
            Return _link.Position
        End Get
        Set(value As Integer)
            _link.Position = value
            OnPropertyChanged("Position")
        End Set
    End Property

    ''' <summary>
    ''' gets or sets the title of the link
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Title As String
        Get
            ' Other call types show the stored Title. Application calls and links without a
            ' function call show the locally edited TitleLink, so setting Title does not change
            ' what they read back.
            If _link.FunctionCall IsNot Nothing AndAlso _link.FunctionCall.Type <> ApplicationCall Then
                Return _link.Title
            End If
            Return TitleLink
        End Get
        Set(value As String)
            _link.Title = value
        End Set
    End Property

    ''' <summary>
    ''' gets or sets the optional Button name
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleButton As String
        Get
            Return _titleButton
        End Get
        Set(value As String)
            _titleButton = value
            OnPropertyChanged("TitleButton")
        End Set
    End Property

    ''' <summary>
    ''' gets indication whether the titles of link item can be changed
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TitleEditable As Boolean
        Get
            Return _link.IsTitleEditable
        End Get
    End Property

    ''' <summary>
    ''' gets or sets the text on the appended link
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleLink As String
        Get
            Return _titleList
        End Get
        Set(value As String)
            _titleList = value
            OnPropertyChanged("TitleLink")
        End Set
    End Property

    ''' <summary>
    ''' gets or sets the text on the appended symbol
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleSymbol As String
        Get
            Return _titleSymbol
        End Get
        Set(value As String)
            _titleSymbol = value
            OnPropertyChanged("TitleSymbol")
        End Set
    End Property

    ''' <summary>
    ''' gets trafficlight settings viewModel of current link
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TrafficLightSettings As TrafficLightConfiguratorViewModel
        Get
            If _trafficLightConfigurationPresenter IsNot Nothing Then
                Return _trafficLightConfigurationPresenter.TrafficLightSettings
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' gets or sets trafficlight field name and is independent of the current language
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrafficLightFieldName As String
        Get
            ' The name is wrapped in single quotes, e.g. Status gives 'Status', and with no
            ' traffic-light field the result is ''. The setter stores the value as given, so
            ' assigning a value read here keeps the quotes.
            Return FormattedFieldName()
        End Get
        Set(value As String)
            _trafficLightFieldName = value
        End Set
    End Property

    ''' <summary>
    ''' deactivates all active filters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeactivateAllFilters()
        Dim field As FilterFieldPresenter
        For Each field In _filterFields
            field.IsFilterActive = False
        Next
    End Sub

    ''' <summary>
    ''' update changes from the filteritems and trafficlight to the datamodell
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateSettings()
        ' The local title edits are written to the link only here.
        _link.TitleButton = _titleButton
        _link.TitleLink = _titleList
        _link.TitleSymbol = _titleSymbol
        Call UpdateFilterResult()
        Call UpdateTrafficLightResult()
    End Sub

    ''' <summary>
    ''' Only these four properties are checked. On error the shared message is returned, otherwise
    ''' Nothing. Titles fail only when null or empty, so a title of spaces passes.
    ''' </summary>
    Protected Overrides Function Validate(propertyName As String) As String
        Dim hasError As Boolean = False
        Select Case propertyName
            Case "TitleLink"
                hasError = String.IsNullOrEmpty(TitleLink)
            Case "TitleButton"
                hasError = String.IsNullOrEmpty(TitleButton)
            Case "TitleSymbol"
                hasError = String.IsNullOrEmpty(TitleSymbol)
            Case "InternetLink"
                hasError = Not ValidateDataType.ValidateUri(InternetLink, False)
        End Select

        If hasError Then
            Return My.Resources.PleaseEnterValidValue
        End If

        Return Nothing
    End Function

    Private Function FindTrafficLightField() As LinkPartLinkField
        If _link.Fields Is Nothing Then
            Return Nothing
        End If

        ' Only the first field with TrafficLight other than -1 is used; any further ones are
        ' ignored.
        Dim trafficLightFields = _link.Fields.Where(Function(t) t.TrafficLight <> -1)

        If trafficLightFields.Count > 0 Then
            Return trafficLightFields(0)
        Else
            Return Nothing
        End If
    End Function

    Private Function FormattedFieldName() As String
        Return "'" + _trafficLightFieldName + "'"
    End Function

    Private Sub InitFilterFields()
        If _link.Fields IsNot Nothing AndAlso _link.Fields.Count > 0 Then
            For Each field As LinkPartLinkField In _link.Fields
                ' FilterType NotFilterable marks a field that offers no filter.
                If field.FilterType <> FilterType.NotFilterable Then
                    Dim filder As New FilterFieldPresenter(field)
                    _filterFields.Add(filder)
                End If
            Next

            ' HasFilterFields stays False when no field qualifies.
            If _filterFields.Count > 0 Then
                _hasFilterFields = True
            End If
        End If
    End Sub

    Private Sub InitTrafficLightSettings()
        _trafficLightField = FindTrafficLightField()

        If _trafficLightField IsNot Nothing Then
            _trafficLightConfigurationPresenter = New TrafficLightConfigurationPresenter(_trafficLightField)
            ' The raw name is stored here; the quotes are added only when it is read.
            _trafficLightFieldName = _trafficLightField.Name
        End If
    End Sub

    Private Sub UpdateTrafficLightResult()
        If _trafficLightConfigurationPresenter IsNot Nothing Then
            Dim invalidConfig As Boolean = False
            Dim result As Boolean = False
            _trafficLightConfigurationPresenter.UpdateTrafficLightSettings(result, invalidConfig)
            ' HasChanges is only ever set to True here, never cleared.
            If result Then
                _link.HasChanges = True
            End If
        End If
    End Sub

    Private Sub UpdateFilterResult()
        Dim invalidConfig As Boolean = False
        Dim result As Boolean = False
        For Each field In _filterFields
            field.UpdateFilterSettings(result, invalidConfig)
            ' Any field that reports a change marks the whole link as changed.
            If result Then
                _link.HasChanges = True
            End If
        Next
    End Sub

End Class
End Namespace
