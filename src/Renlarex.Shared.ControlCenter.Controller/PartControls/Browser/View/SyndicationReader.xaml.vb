' Shows the items of a parsed syndication feed, which BrowserPartControl supplies as the
' DataContext. On load it picks one of two item templates from the control's resources according
' to the part's ShowHeadlinesOnly setting. When FollowLinks is set, a click on an item text opens
' that item's first link. Its IBrowserView members do nothing.
Imports System.Collections.ObjectModel
Imports System.ServiceModel.Syndication
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Core.Logging

Namespace PartControls.Browser.View

    Partial Friend Class SyndicationReader
        Inherits UserControl
        Implements IBrowserView

#Region "Fields"

        Private _host As IHost
        Private _metadata As Renlarex.Shared.RealTimeData.Common.BrowserPart

#End Region

#Region "Constructor"

        Public Sub New(ByVal host As IHost, ByVal part As Renlarex.Shared.RealTimeData.Common.BrowserPart)

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' The check comes after InitializeComponent, so a Nothing part still throws
            ' ArgumentNullException, but only after the XAML is loaded; host is stored without any
            ' check.
            If part Is Nothing Then
                Throw New ArgumentNullException("part")
            End If

            _host = host
            _metadata = part
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Both settings are read from the metadata on every access rather than cached.
        ''' </summary>
        Public ReadOnly Property FollowLinks As Boolean
            Get
                Return _metadata.FollowLinks
            End Get
        End Property

        Public ReadOnly Property HeadlinesOnly As Boolean
            Get
                Return _metadata.ShowHeadlinesOnly
            End Get
        End Property

#End Region

#Region "Event Handlers"

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
            ' The template is chosen once, at load time; a change to ShowHeadlinesOnly shows only
            ' in a new reader, which BrowserPartControl builds when it prepares the part again.
            If HeadlinesOnly Then
                Feeds.ItemTemplate = DirectCast(Me.Resources("SyndicationItemTemplateHeadlinesOnly"), DataTemplate)
            Else
                Feeds.ItemTemplate = DirectCast(Me.Resources("SyndicationItemTemplateWithContent"), DataTemplate)
            End If
        End Sub

        ''' <summary>
        ''' The clicked TextBlock's Tag is expected to hold the item's link collection, and the
        ''' first link is opened through PartHelper.ShowWebsite. A Tag of the wrong type or an empty
        ''' collection throws, and the error is only logged, so the click then does nothing.
        ''' </summary>
        Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
            If FollowLinks Then
                Try
                    Dim links As Collection(Of SyndicationLink)
                    Dim link As SyndicationLink
                    Dim clickedBlock As TextBlock = DirectCast(sender, TextBlock)

                    links = DirectCast(clickedBlock.Tag, Collection(Of SyndicationLink))
                    link = links(0)

                    PartHelper.ShowWebsite(link.Uri, _host)
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try
            End If
        End Sub

#End Region

#Region "IBrowserView"

        Public Sub Activate() Implements IBrowserView.Activate
        End Sub

        Public Sub Deactivate() Implements IBrowserView.Deactivate
        End Sub

        Public Sub Update() Implements IBrowserView.Update
        End Sub

        Public Sub Dispose() Implements IBrowserView.Dispose
        End Sub

#End Region

    End Class

End Namespace
