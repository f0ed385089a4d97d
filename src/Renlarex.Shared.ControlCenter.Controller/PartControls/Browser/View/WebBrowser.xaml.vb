' Shows a web page described by BrowserPart metadata in a WPF WebBrowser and controls where that
' browser may navigate. The URL is resolved by GetUrls and assigned once when the control first
' loads. Later navigations to other addresses are cancelled and then either replaced by a local
' fallback page or passed to PartHelper.ShowWebsite with the presenter's host. After each
' navigation the native browser's Silent property is set through COM. Update refreshes the page,
' or disposes the browser and asks the presenter to prepare again when the configured URL has
' changed.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Browser

Namespace PartControls.Browser.View
''' <summary>
''' Interaction logic for WebBrowser.xaml
''' </summary>
Partial Friend Class WebBrowser

    Implements IBrowserView

    ''' <summary>
    ''' Supplies Url, IsUrlLocal, NoConnectionFile and FollowLinks; each handler checks it for
    ''' Nothing and logs an error instead of throwing.
    ''' </summary>
    Private _metadata As RealTimeData.Common.BrowserPart
    ''' <summary>
    ''' Set only after Source is assigned without error, so a failed first load is retried on the
    ''' next Loaded event.
    ''' </summary>
    Private _isLoaded As Boolean

    ''' <summary>
    ''' Provides Host for opening followed links and Prepare for rebuilding the view after the URL
    ''' changes.
    ''' </summary>
    Private _presenter As BrowserPartControl


#Region "ole"
    ''' <summary>
    ''' COM IServiceProvider declaration; the Guid lets TryCast on the browser document run
    ''' QueryInterface for this interface.
    ''' </summary>
    <ComImport(), Guid("6D5140C1-7436-11CE-8034-00AA006009FA"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
    Private Interface IOleServiceProvider
        ''' <summary>
        ''' PreserveSig returns the HRESULT as an Integer instead of raising an exception; the
        ''' caller ignores it and tests the returned object.
        ''' </summary>
        <PreserveSig> _
        Function QueryService(<[In]()> ByRef guidService As Guid, <[In]()> ByRef riid As Guid, _
         <MarshalAs(UnmanagedType.IDispatch)>
        ByRef ppvObject As [Object]) As Integer
    End Interface

'the main worker
    Public Shared Sub SetSilent(browser As System.Windows.Controls.WebBrowser, silent As Boolean)
        If browser Is Nothing Then
            Throw New ArgumentNullException("browser")
        End If

        ' get an IOleServiceProvider
        Dim iOleServiceProvider As IOleServiceProvider = TryCast(browser.Document, IOleServiceProvider)

        ' Document is Nothing or not castable before a page has loaded, and then nothing is
        ' changed.
        If iOleServiceProvider IsNot Nothing Then
            Dim IID_IWebBrowserApp As Guid = New Guid("0002DF05-0000-0000-C000-000000000046")
            Dim IID_IWebBrowser2 As Guid = New Guid("D30C1661-CDAF-11d0-8A3E-00C04FC9E26E")

            Dim webBrowser As Object = Nothing

            ' Asks the document's service provider for the hosting browser, which is returned as
            ' an IDispatch object for IWebBrowser2.
            iOleServiceProvider.QueryService(IID_IWebBrowserApp, IID_IWebBrowser2, webBrowser)

            If webBrowser IsNot Nothing Then
                ' Late-bound property put through IDispatch, since no managed IWebBrowser2 type is
                ' declared here.
                webBrowser.[GetType]().InvokeMember("Silent", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.PutDispProperty, Nothing, webBrowser, New Object() {silent}, Globalization.CultureInfo.InvariantCulture)
            End If


        End If
    End Sub
#End Region

    Public Sub New(part As BrowserPartControl, metadata As RealTimeData.Common.BrowserPart, canActivate As Boolean)
        'Theme auf Part anwenden
        Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _presenter = part
        _metadata = metadata

        ' Without canActivate the browser keeps the visibility set in the XAML until Activate is
        ' called.
        If canActivate Then
            Me.Activate()
        End If
    End Sub


    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)

        ' Loaded can be raised again when the control re-enters the visual tree, so the guard
        ' stops the page from being reloaded.
        If _isLoaded = False Then

            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Ungültige Metadaten.")
                Return
            End If

            Try
                Dim url As String = ""
                ' The literal is passed ByRef, so VB uses a temporary and the fallback URL is
                ' discarded.
                GetUrls(url, "")

                ' An empty url makes New Uri throw; the Catch logs it and leaves _isLoaded False.
                _webBrowser.Source = New Uri(url)
                _isLoaded = True

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End If
    End Sub

    Private Sub GetUrls(ByRef url As String, ByRef urlNoConnection As String)
        url = ""
        urlNoConnection = ""

        If _metadata.IsUrlLocal Then
            url = IO.Path.Combine(RealTimeData.Common.ApplicationContextProvider.PathShared, _metadata.Url)
            urlNoConnection = url
        Else
            url = _metadata.Url
            If String.IsNullOrEmpty(_metadata.NoConnectionFile) = False Then urlNoConnection = IO.Path.Combine(RealTimeData.Common.ApplicationContextProvider.PathShared, _metadata.NoConnectionFile)
        End If

        If String.IsNullOrEmpty(url) = False Then url = New Uri(url).ToString()
        If String.IsNullOrEmpty(urlNoConnection) = False Then urlNoConnection = New Uri(urlNoConnection).ToString()
    End Sub

    Private Sub _webBrowser_Navigating(sender As Object, e As System.Windows.Navigation.NavigatingCancelEventArgs)

        If _metadata Is Nothing Then
            TraceLog.Logger.Error("Die Metadaten sind ungültig.")
            e.Cancel = True
            Return
        ElseIf e.Uri.HostNameType = UriHostNameType.Unknown Then
            TraceLog.Logger.Warning("Unbekannter URL-Typ. Die Navigation wird abgebrochen.")
            e.Cancel = True
            Return
        Else
            TraceLog.Logger.Information("WebBrowser - navigating to: " + e.Uri.AbsoluteUri)
        End If

        ' The ignore-case match lets the navigation to the current Source pass. Any other target
        ' is cancelled here and handled below.
        If _webBrowser.Source IsNot Nothing AndAlso Uri.Compare(e.Uri, _webBrowser.Source, UriComponents.AbsoluteUri, UriFormat.UriEscaped, StringComparison.CurrentCultureIgnoreCase) <> 0 Then
            e.Cancel = True

            Dim urlNoConnection As String = ""
            GetUrls("", urlNoConnection)

            ' The log message treats this page as the browser's own cancel page for a failed
            ' navigation.
            If e.Uri.AbsolutePath.Contains("/navcancl.htm") Then
                TraceLog.Logger.Information("WebBrowser - _webBrowser_Navigating(): Die Navigation wurde vom Browser abgebrochen. Möglicherweise besteht keine Internetverbindung, daher wird eine lokale Seite angezeigt.")
                If (String.IsNullOrEmpty(urlNoConnection) = False) Then
                    _webBrowser.Source = New Uri(urlNoConnection)
                End If

            Else

                Try
                    ' The fallback page itself is let through by undoing the cancel, so it loads
                    ' in place.
                    If (String.IsNullOrEmpty(urlNoConnection) = False) AndAlso Uri.Compare(e.Uri, New Uri(urlNoConnection), UriComponents.AbsoluteUri, UriFormat.UriEscaped, StringComparison.CurrentCultureIgnoreCase) = 0 Then
                        TraceLog.Logger.Information("WebBrowser - _webBrowser_Navigating(): Es besteht keine Internetverbindung. Es wird die Ersatz-URL aufgerufen.")
                        e.Cancel = False

                    ElseIf _metadata.FollowLinks = True Then
                        ' The in-place navigation stays cancelled and the link opens through the
                        ' host. When FollowLinks is False, the link is simply blocked.
                        PartHelper.ShowWebsite(e.Uri, _presenter.Host)
                    End If

                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                End Try
            End If
        End If

    End Sub

    Public Sub Activate() Implements IBrowserView.Activate
        _webBrowser.Visibility = Windows.Visibility.Visible
        TraceLog.Logger.LogVerbose("WebBrowser - Activate() ...")
    End Sub

    Public Sub Deactivate() Implements IBrowserView.Deactivate
        ' Hidden keeps the control's layout space, unlike Collapsed.
        _webBrowser.Visibility = Windows.Visibility.Hidden
        TraceLog.Logger.LogVerbose("WebBrowser - Deactivate() ...")
    End Sub

    Public Sub Update() Implements IBrowserView.Update
        If _metadata Is Nothing Then
            TraceLog.Logger.Error("Ungültige Metadaten.")
            Return
        End If

        Dim url As String = ""
        Dim newUri As Uri
        Try
            GetUrls(url, "")
            newUri = New Uri(url)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            Return
        End Try

        ' Unlike the Navigating check, this comparison is case-sensitive, so a change that only
        ' differs in case also rebuilds the view.
        If Uri.Compare(_webBrowser.Source, newUri, UriComponents.AbsoluteUri, UriFormat.UriEscaped, StringComparison.CurrentCulture) <> 0 Then
            ' After Dispose _webBrowser is Nothing, so this view must not be used again;
            ' Prepare(True) is expected to create the replacement.
            Me.Dispose()
            _presenter.Prepare(True)
        Else
            _webBrowser.Refresh()
            TraceLog.Logger.LogVerbose("WebBrowser - Update() ...")
        End If
    End Sub

    Public Sub Dispose() Implements IBrowserView.Dispose
        ' A second call finds Nothing and does nothing.
        If _webBrowser IsNot Nothing Then
            _webBrowser.Dispose()
            _webBrowser = Nothing
        End If
    End Sub

    Private Sub _webBrowser_LoadCompleted(sender As System.Object, e As System.Windows.Navigation.NavigationEventArgs)
    End Sub

    Private Sub _webBrowser_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub _webBrowser_Navigated(sender As System.Object, e As System.Windows.Navigation.NavigationEventArgs)
        ' Runs after each navigation because the document, and with it the service provider,
        ' exists only then.
        SetSilent(CType(sender, System.Windows.Controls.WebBrowser), True)
    End Sub

End Class
End Namespace
