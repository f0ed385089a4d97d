' Hosts a URL in a dashboard part and shows it either as a list of syndication feed items or as an
' embedded web browser. LoadData runs first and tries to parse the URL as an RSS or Atom feed into
' _feeds. InitializeView then reads _feeds and the part's URL to choose the Content: a prompt to
' enter a URL, an invalid-URL notice, a WebBrowser or a SyndicationReader. Activate, Deactivate
' and Release pass through to the Content when it is an IBrowserView, and _canActivate carries the
' active state into views created later. Settings are edited through a BrowserPartConfigurator
' opened from OpenProperties.
Imports System.ServiceModel.Syndication
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Browser.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports System.Xml
Imports System.Windows
Imports System.Threading.Tasks
Imports Renlarex.Core
Imports Renlarex.Core.SystemUtilities
Imports System.Threading
Imports Renlarex.Shared.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Browser.Dialogs.BrowserPartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Browser.View.WebBrowser

Namespace PartControls.Browser

    Public Class BrowserPartControl
        Inherits PartControlBase

#Region "Fields"

        Private _useRssReader As Boolean
        ''' <summary>
        ''' Holds the feed parsed by LoadData, or Nothing when the URL could not be read as a feed;
        ''' InitializeView takes Nothing as the signal to show the web browser instead.
        ''' </summary>
        Private _feeds As SyndicationFeed
        ''' <summary>
        ''' Mirrors whether the part is active: Activate sets it and Deactivate clears it, so a
        ''' WebBrowser built later in InitializeView starts in the same state.
        ''' </summary>
        Private _canActivate As Boolean

#End Region

#Region "Constructors"

        Public Sub New(ByVal host As IHost, ByVal metadata As BrowserPart, ByVal isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)

            PartIcon = ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/earth.png")
        End Sub

#End Region

#Region "Overrides"

        ''' <summary>
        ''' The view is deactivated before it is disposed, so it stops working before its resources
        ''' are released; Content is cleared for any content type, not only for browser views.
        ''' </summary>
        Public Overrides Sub Release()
            MyBase.Release()

            If Content IsNot Nothing Then
                If TypeOf Content Is View.IBrowserView Then
                    With DirectCast(Content, View.IBrowserView)
                        .Deactivate()
                        .Dispose()
                    End With
                End If

                Content = Nothing
            End If

        End Sub

        Public Overrides Sub Activate()
            MyBase.Activate()

            If Content IsNot Nothing AndAlso TypeOf Content Is View.IBrowserView Then
                With DirectCast(Content, View.IBrowserView)
                    .Activate()
                End With
            End If

            _canActivate = True
        End Sub

        Public Overrides Sub Deactivate()
            MyBase.Deactivate()

            If Content IsNot Nothing AndAlso TypeOf Content Is View.IBrowserView Then
                With DirectCast(Content, View.IBrowserView)
                    .Deactivate()
                End With
            End If

            _canActivate = False
        End Sub

        Public Overrides Sub OpenProperties()
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Exit Sub
            End If

            ' Creating the configurator is all that is needed here, because its constructor casts
            ' the metadata and calls Initialize.
            Dim configurator As BrowserPartConfigurator = New BrowserPartConfigurator(Me, Host)

        End Sub

        ''' <summary>
        ''' The result is always Nothing, and the outcome is kept in _feeds instead. Any failure
        ''' while reading or parsing the URL, such as a page that is not a feed or a network error,
        ''' is logged at information level and leads to the browser view.
        ''' </summary>
        Protected Overrides Function LoadData(workerIn As PartControlBase.WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            Dim part As BrowserPart = DirectCast(Metadata, BrowserPart)

            Try
                If ValidateDataType.ValidateUri(part.Url, False) = False Then
                    TraceLog.Logger.Error("BrowserPart - LoadData(): Url ist ungültig.")
                    Return Nothing
                End If

                Using xmlReader As XmlReader = XmlReader.Create(part.Url)
                    _feeds = SyndicationFeed.Load(xmlReader)
                End Using

            Catch ex As Exception
                TraceLog.Logger.Information("Es konnten keine Feeds ermittelt werden => Der WebBrowser wird angezeigt.")
                _feeds = Nothing
            End Try

            Return Nothing
        End Function

        Protected Overrides Sub InitializeView(dataIn As Object)
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Exit Sub
            End If

            Dim part As BrowserPart = DirectCast(Metadata, BrowserPart)

            ' The checks run in this order so that an unconfigured part with an empty URL gets the
            ' enter-URL prompt and is not reported as malformed; both notices wire their settings
            ' button to OnOpenProperties.
            If String.IsNullOrEmpty(part.Url) Then
                Content = New InfoGraphic(My.Resources.Resources.PleaseEnterUrl, My.Resources.Resources.Settings, New Action(Of Object)(AddressOf OnOpenProperties), Nothing)
            ElseIf ValidateDataType.ValidateUri(part.Url, False) = False Then
                TraceLog.Logger.Error("BrowserPart - InitilizeView(): URL ist ungültig")
                Content = New InfoGraphic(My.Resources.Resources.InvalidUrlFormat(part.Url), My.Resources.Resources.Settings, New Action(Of Object)(AddressOf OnOpenProperties), Nothing)
            ElseIf _feeds Is Nothing Then
                ' Passing _canActivate lets the browser activate at once when the part was
                ' activated before this view existed.
                Content = New WebBrowser(Me, part, _canActivate)
            Else
                Dim reader As SyndicationReader = New SyndicationReader(Host, part) With {.DataContext = _feeds}
                Content = reader
            End If
        End Sub

        ''' <summary>
        ''' Runs synchronously and returns a completed task. With data, only a WebBrowser is
        ''' refreshed in place; any other Content, including a SyndicationReader or an InfoGraphic,
        ''' goes through Prepare so the feed check and the choice of view run again, for example
        ''' after the URL was changed in the settings.
        ''' </summary>
        Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As System.Threading.CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Tasks.Task
            NotifyPropertyChanged("Title")

            If withData Then
                ' Browser updaten
                If Content IsNot Nothing AndAlso TypeOf Content Is View.WebBrowser Then
                    With CType(Content, View.WebBrowser)
                        .Update()
                    End With

                Else
                    ' no instance of browser part is initialized => re-initialize
                    Prepare(ignoreHighResourcesFlag)

                End If
            End If

            Return TaskUtils.Empty
        End Function

        ''' <summary>
        ''' Adapter with the Action(Of Object) signature that InfoGraphic needs for its settings
        ''' button.
        ''' </summary>
        Private Sub OnOpenProperties(parameters As Object)
            OpenProperties()
        End Sub

        Protected Overrides Sub PrepareForSaving()
        End Sub

        Protected Overrides Function GetKeyFields() As System.Collections.Generic.List(Of Renlarex.Shared.RealTimeData.Common.FieldElement)
            Return Nothing
        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Each of the four capabilities is the negation of IsSageAktuell, so with that flag set
        ''' the part cannot be minimized, maximized, closed or edited.
        ''' </summary>
        Public Overrides ReadOnly Property CanMinimizePanel As Boolean
            Get
                Return Not DirectCast(Metadata, BrowserPart).IsSageAktuell
            End Get
        End Property

        Public Overrides ReadOnly Property CanMaximizePanel As Boolean
            Get
                Return Not DirectCast(Metadata, BrowserPart).IsSageAktuell
            End Get
        End Property

        Public Overrides ReadOnly Property CanClosePart As Boolean
            Get
                Return Not DirectCast(Metadata, BrowserPart).IsSageAktuell
            End Get
        End Property

        Public Overrides ReadOnly Property CanEditProperties As Boolean
            Get
                Return Not DirectCast(Metadata, BrowserPart).IsSageAktuell
            End Get
        End Property

#End Region

    End Class

End Namespace
