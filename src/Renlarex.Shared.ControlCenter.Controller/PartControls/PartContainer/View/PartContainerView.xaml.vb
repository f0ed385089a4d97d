' Hosts part controls in a drag-dock tab host. On load it builds one automatic host that holds the
' view model's main part as the master panel, sized and minimized or maximized from the part's
' saved layout. AddPart later appends further panels to the first host. Each host's change events
' go through one handler, which finds the part behind the panel and forwards properties, refresh
' and view switching to it, or writes the part's answer into the event's Result. ViewModel must
' hold a MainPartControl before the control loads, because the main panel is built from it.
Option Explicit On
Option Strict On

Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Wpf

Namespace PartControls.PartContainer.View


Public Partial Class PartContainerView

#Region "private fields"

    ''' <summary>
    ''' Set once by the constructor after the null check.
    ''' </summary>
    Private _presenter As IPartControl

#End Region


#Region "Constructor"
    Public Sub New(ByVal presenter As IPartControl)
        ' Applied before InitializeComponent, so the theme's resources are already on the control
        ' when the XAML content is created.
        Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        Me.InitializeComponent()
        ' The check comes after InitializeComponent, so a Nothing presenter throws only once the
        ' visual tree exists.
        If presenter Is Nothing Then
            Throw New ArgumentNullException("presenter")
        End If
        _presenter = presenter
    End Sub

#End Region

    Public Property ViewModel() As PartContainerViewModel
        Get
            ' DirectCast throws InvalidCastException if DataContext holds another type; Nothing
            ' passes through as Nothing.
            Return DirectCast(DataContext, PartContainerViewModel)
        End Get
        Set(ByVal value As PartContainerViewModel)
            DataContext = value
        End Set
    End Property


#Region "private methods"


    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' At load time ViewModel must already be set; a missing view model or main part fails
        ' inside CreateMainPanel, where the exception is logged rather than rethrown.
        CreateMainPanel()
    End Sub

    Private Sub UserControl_Unloaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
   

    End Sub

    ''' <summary>
    ''' Removes all panel hosts
    ''' </summary>
    Private Sub Clear()
        Try

            ' Each host's OnHostChange handler is detached before the host is cleared, which
            ' undoes the AddHandler done in CreateMainPanel.
            For Each host As DragDock.DragDockPanelHost In TabHost.Hosts
                RemoveHandler host.OnHostChange, AddressOf DragDockPanelHostOnHostChange
                host.Clear()
            Next
            TabHost.Hosts.Clear()
        Catch ex As Exception
            ' Errors are logged and swallowed, so a failure can leave some hosts in place.
            TraceLog.Logger.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Gives the panel a fresh Guid and binds its title to the part's Title. When the part has a
    ''' saved layout, row, column and the minimized flag come from it. The height limits come from
    ''' GetHeightSettings.
    ''' </summary>
    Private Function CreatePanel(ByVal part As IPartControl) As DragDock.DragDockPanel
        Dim binding As New Binding With {
            .Source = part,
            .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged,
            .Path = New PropertyPath("Title")
            }
        Dim p As New DragDock.DragDockPanel(Guid.NewGuid()) With {
            .Content = part
        }

        If part.Metadata.Layout IsNot Nothing Then
            p.Row = part.Metadata.Layout.RowIndex
            p.Column = part.Metadata.Layout.ColumnIndex
            p.IsMinimized = (part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Minimized)
        End If
        p.SetBinding(DragDock.DragDockPanel.TitleProperty, binding)

       p.SizeSetting = GetHeightSettings(part)

        Return p
    End Function

    ''' <summary>
    ''' Create the tab host and add the main part to it
    ''' </summary>
    Private Sub CreateMainPanel()
        Try
            ' IsBatch is raised on the tab host and on the new host while the panel is set up, and
            ' lowered again near the end.
            TabHost.IsBatch = True
            ' RestorePanelState fills this in when the saved state is Maximized, so the maximize
            ' can run after the host leaves batch mode.
            Dim p As DragDock.DragDockPanel = Nothing

            Dim mainHost = TabHost.AddHost()
            mainHost.Mode = DragDock.HostMode.Automatic
            mainHost.IsBatch = True
            mainHost.IsAnimated = False
            ' Routes this host's panel events to the shared handler; Clear detaches it again.
            AddHandler mainHost.OnHostChange, AddressOf DragDockPanelHostOnHostChange
            Dim panel = CreatePanel(ViewModel.MainPartControl)
            panel.IsMaster = True
            ' A saved layout height is used as it stands. Without a layout, the default from
            ' GetHeightSettings applies: 200, or twice the minimum when the minimum exceeds 200
            ' (MinimumHeight 250 gives 500).
            If ViewModel.MainPartControl.Metadata.Layout IsNot Nothing Then
                panel.SetSize(0, ViewModel.MainPartControl.Metadata.Layout.Height, mainHost)
            Else
                panel.SetSize(0, panel.SizeSetting.DefaultHeight, mainHost)
            End If
            mainHost.AddPanel(panel)
            ' Applies the minimized state and restore height, and reports a maximized panel back
            ' through p.
            RestorePanelState(ViewModel.MainPartControl, panel, p)


            mainHost.IsBatch = False
            mainHost.IsAnimated = False


            ' Maximized only after mainHost.IsBatch is False, while the tab host is still in batch
            ' mode.
            If p IsNot Nothing Then
                p.Maximize()
                p = Nothing
            End If
            TabHost.IsBatch = False

            TabHost.CurrentHost.Visibility = Windows.Visibility.Visible

        Catch ex As Exception

            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a panel for the part to the first host, with title, icon and overlay icon bound to the
    ''' part's properties. Unlike CreatePanel, it applies no layout, size settings or master flag. A
    ''' host must already exist, because Hosts(0) is read without a check.
    ''' </summary>
    Public Sub AddPart(ByVal part As IPartControl)

        Dim binding As New Binding With {
            .Source = part,
            .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged,
            .Path = New PropertyPath("Title")
        }
        Dim iconbinding As New Binding With {
           .Source = part,
           .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged,
           .Path = New PropertyPath("PartIcon")
       }
        Dim overlayIconBinding As New Binding With {
.Source = part,
.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged,
.Path = New PropertyPath("PartIconOverlay")
}
        Dim p As New DragDock.DragDockPanel(Guid.NewGuid()) With {
            .Content = part
        }
        p.SetBinding(DragDock.DragDockPanel.TitleProperty, binding)
        p.SetBinding(DragDock.DragDockPanel.IconProperty, iconbinding)
        p.SetBinding(DragDock.DragDockPanel.OverlayIconProperty, overlayIconBinding)

        ' DirectCast throws if the first host is not a DragDockPanelHost.
        Dim portalHost = DirectCast(TabHost.Hosts(0), DragDock.DragDockPanelHost)
        portalHost.AddPanel(p)
     
    End Sub

    ''' <summary>
    ''' Looks through the current host's children, including the panels inside multi-panels, for the
    ''' panel whose content equals the part. Both outputs start as Nothing. dragDockMultiPanel ends
    ''' up as the last multi-panel visited, and a later match replaces an earlier one.
    ''' </summary>
    Private Sub FindPanelByPart(ByVal part As IPartControl, ByRef panel As DragDock.DragDockPanel, ByRef dragDockMultiPanel As DragDock.DragDockMultiPanel)
        panel = Nothing
        dragDockMultiPanel = Nothing
        For Each child As UIElement In TabHost.CurrentHost.Children
            If TypeOf child Is DragDock.DragDockMultiPanel Then
                dragDockMultiPanel = DirectCast(child, DragDock.DragDockMultiPanel)
                For Each _panel As DragDock.DragDockPanel In DirectCast(child, DragDock.DragDockMultiPanel).Panels
                    ' DirectCast throws if a panel's content is not an IPartControl.
                    If part.Equals(DirectCast(_panel.Content, IPartControl)) Then
                        panel = _panel
                    End If
                Next
            ElseIf TypeOf child Is DragDock.DragDockPanel Then
                Dim _panel As DragDock.DragDockPanel = DirectCast(child, DragDock.DragDockPanel)
                If part.Equals(DirectCast(_panel.Content, IPartControl)) Then
                    panel = _panel
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Does nothing when the part, the panel or the saved layout is missing. A minimized state is
    ''' applied at once. A maximized state is only handed back through maximizedPanel, so the caller
    ''' can maximize the panel after batching ends. In every other case RestoreHeight is copied.
    ''' </summary>
    Private Sub RestorePanelState(ByVal part As IPartControl, ByVal panel As DragDock.DragDockPanel, ByRef maximizedPanel As DragDock.DragDockPanel)

        If part Is Nothing Then Return

        If panel Is Nothing Then Return
        If part.Metadata.Layout Is Nothing Then Return
        If part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Minimized Then
            panel.Minimize()
            panel.IsMinimized = True
        ElseIf part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Maximized Then
            maximizedPanel = panel
        End If

        panel.HeightToRestoreFromMinimizedState = part.Metadata.Layout.RestoreHeight


    End Sub

    ''' <summary>
    ''' The minimum height is the larger of 100 and the part's MinimumHeight. The default height is
    ''' the layout height only when that exceeds the minimum; otherwise it is 200, doubled from the
    ''' minimum if 200 is still too small. For example, MinimumHeight 150 with layout height 120
    ''' gives minimum 150 and default 200. MinimumHeight 300 without a layout gives default 600. The
    ''' minimum width is always 145.
    ''' </summary>
    Public Shared Function GetHeightSettings(ByVal part As IPartControl) As DragDock.SizeSettingValues
        Dim height As New DragDock.SizeSettingValues
        Dim minHeight As Double = 100
        Dim defaultHeight As Double = 200
        If part.Metadata.MinimumHeight > minHeight Then minHeight = part.Metadata.MinimumHeight
        If part.Metadata.Layout IsNot Nothing AndAlso part.Metadata.Layout.Height > minHeight Then
            defaultHeight = part.Metadata.Layout.Height
        End If

        If defaultHeight < minHeight Then
            defaultHeight = minHeight * 2
        End If
        height.DefaultHeight = defaultHeight
        height.MinSize = New Windows.Size(145, minHeight)
        Return height
    End Function

    ''' <summary>
    ''' Handles the host events from the tab control. Delegates the processing of the events to the parts
    ''' </summary>
    ''' <param name="sender">the sender</param>
    ''' <param name="e">the eventargs with the event type set and the related panel</param>
    ''' <remarks>The events are defined in DragDock.EventTyp</remarks>
    Private Sub DragDockPanelHostOnHostChange(ByVal sender As Object, ByVal e As DragDock.HostEventArgs)
        ' Event types not listed leave Result untouched. Filter, Review and Print set Result to
        ' False and only print a debug trace.
        Select Case e.Typ
            Case DragDock.EventTyp.Properties
                HandlePanelProperties(e.Panel)
            Case DragDock.EventTyp.Refresh
                HandlePanelRefresh(e.Panel)
            Case DragDock.EventTyp.SwitchView
                HandlePanelSwitchView(e.Panel)
            Case DragDock.EventTyp.CanSwitchView
                ' Result is passed ByRef, so the part's answer is written back into the event
                ' args.
                HandlePanelCanSwitchView(e.Panel, e.Result)
            Case DragDock.EventTyp.Filter
                Debug.Print("Part Filter")
                e.Result = False
            Case DragDock.EventTyp.Review
                Debug.Print("Part Review")
                e.Result = False
            Case DragDock.EventTyp.CanClose
                HandlePanelCanClose(e.Panel, e.Result)
            Case DragDock.EventTyp.CanEditProperties
                HandlePanelCanEditProperties(e.Panel, e.Result)
            Case DragDock.EventTyp.Print
                Debug.Print("Part Print")
                e.Result = False
        End Select
    End Sub
    ''' <summary>
    ''' Handles the opening of the properties on the part. Delegates to the part. if the part is not found it
    ''' will log the exception
    ''' </summary>
    ''' <param name="panel">the affected panel</param>
    ''' <remarks>The part must be retrieved from the panel's content</remarks>
    Private Sub HandlePanelProperties(ByVal panel As DragDock.DragDockPanel)
        Try
            Dim part = GetPartControl(panel)
            ' A panel with no resolvable part is skipped. Exceptions from the part are logged, not
            ' propagated.
            If part IsNot Nothing Then part.OpenProperties()
        Catch ex As Exception

            TraceLog.Logger.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the refresh on the part. Delegates to the part. if the part is not found it
    ''' will log the exception
    ''' </summary>
    ''' <param name="panel">the affected panel</param>
    ''' <remarks>The part must be retrieved from the panel's content</remarks>
    Private Sub HandlePanelRefresh(ByVal panel As DragDock.DragDockPanel)
        Try
            Dim part = GetPartControl(panel)
            If part IsNot Nothing Then part.Update(True, False)
        Catch ex As Exception

            TraceLog.Logger.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the switching of view type on the part. Delegates to the part. if the part is not found it
    ''' will log the exception
    ''' </summary>
    ''' <param name="panel">the affected panel</param>
    ''' <remarks>The part must be retrieved from the panel's content</remarks>
    Private Sub HandlePanelSwitchView(ByVal panel As DragDock.DragDockPanel)
        Try
            Dim part = GetPartControl(panel)
            If part IsNot Nothing Then
                ' The update follows the switch, so the part refreshes in the view it has just
                ' switched to.
                part.SwitchView()
                part.Update(True, False)
            End If
        Catch ex As Exception

            TraceLog.Logger.LogError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the request if view type switch is available. Delegates to the part. if the part is not found it
    ''' will log the exception
    ''' </summary>
    ''' <param name="panel">the affected panel</param>
    ''' <remarks>The part must be retrieved from the panel's content</remarks>
    Private Sub HandlePanelCanSwitchView(ByVal panel As DragDock.DragDockPanel, ByRef result As Object)
        Try
            Dim part = GetPartControl(panel)
            ' Result keeps its prior value when no part is found.
            If part IsNot Nothing Then
                result = part.CanSwitchView
            End If
        Catch ex As Exception

            TraceLog.Logger.LogError(ex)
        End Try
    End Sub


    Private Sub HandlePanelCanClose(ByVal panel As DragDock.DragDockPanel, ByRef result As Object)
        Try
            Dim part = GetPartControl(panel)
            If part IsNot Nothing Then
                result = part.CanClosePart
            End If
        Catch ex As Exception

            ' Only the message is logged here, while the handlers above pass the whole exception.
            TraceLog.Logger.Error(ex.Message)
        End Try
    End Sub
    Private Sub HandlePanelCanEditProperties(ByVal panel As DragDock.DragDockPanel, ByRef result As Object)
        Try
            Dim part = GetPartControl(panel)
            If part IsNot Nothing Then
                result = part.CanEditProperties
            End If
        Catch ex As Exception

            TraceLog.Logger.Error(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For a multi-panel, the part comes from its selected sub-panel, or is Nothing when none is
    ''' selected. For a plain panel it is the panel's own content. DirectCast throws if the content
    ''' is not an IPartControl, and the calling handlers catch and log that.
    ''' </summary>
    Private Function GetPartControl(ByVal panel As DragDock.DragDockPanel) As IPartControl
        If panel Is Nothing Then Return Nothing
        Dim result As IPartControl = Nothing

        If TypeOf panel Is DragDock.DragDockMultiPanel Then
            Dim mp = DirectCast(panel, DragDock.DragDockMultiPanel)
            If mp.SelectedPanel IsNot Nothing Then
                result = DirectCast(mp.SelectedPanel.Content, IPartControl)
            End If
        Else
            result = DirectCast(panel.Content, IPartControl)
        End If
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Assigns newValue to oldValue and returns True only when both are set and Equals says they
    ''' differ. When either is Nothing it returns False without assigning; for value types that
    ''' check never matches.
    ''' </summary>
    Private Function ChangePropertyValue(Of T)(ByRef oldValue As T, newValue As T) As Boolean
        If oldValue Is Nothing OrElse newValue Is Nothing Then
            Return False
        End If

        Dim changed = False
        If Not oldValue.Equals(newValue) Then
            oldValue = newValue
            changed = True
        End If

        Return changed
    End Function

End Class
End Namespace
