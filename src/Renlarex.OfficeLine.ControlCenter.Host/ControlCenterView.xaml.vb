' Code-behind for a control center view that lays out part controls as drag-dock panels on several
' tab pages, each page being one DragDockPanelHost in TabHost. The constructor creates empty
' hosts, and CreatePanels later rebuilds them from the presenter's HostConfig and parts pool.
' Panel events are routed through one handler that casts each panel's content to IPartControl and
' forwards the request to that part. Layout flows back the other way: SynchroniseLayout copies
' page widths and panel positions into HostConfig and part metadata. Closing a panel goes through
' a confirmation box, with the presenter deactivated while the box is open and reactivated
' afterwards.
Imports System.ComponentModel
Imports System.Windows.Data
Imports System.Windows.Input
Imports Renlarex.OfficeLine.Data.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.Wpf.DragDock

Friend Class ControlCenterView

    Private _customMessageBoxState As StateChangedEventArgs.CustomMessageBoxState
    ''' <summary>
    ''' Added to the base page count of 5 in both InitializeHosts and CreatePanels, so the two loops
    ''' always create the same number of hosts; with 0 that is five pages.
    ''' </summary>
    Private _sageAktuellPageOffset As Int16 = 0

    Private ReadOnly _presenter As ControlCenterPresenter

#Region "Construction and Destruction"


    ''' <summary>
    ''' The presenter is checked only after InitializeComponent, so XAML loading has already
    ''' happened when a null presenter throws.
    ''' </summary>
    Public Sub New(presenter As ControlCenterPresenter)
        MyBase.New()
        Me.InitializeComponent()
        If presenter Is Nothing Then
            Throw New ArgumentNullException("presenter")
        End If
        Me._presenter = presenter

        Me.InitializeHosts()
    End Sub

#End Region

#Region "Properties"

    Private ReadOnly Property Presenter() As ControlCenterPresenter
        Get
            Return Me._presenter
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Creates empty, non-animated hosts and attaches the shared panel event handler to each one.
    ''' CreatePanels discards these hosts later and builds new ones with the same handler.
    ''' </summary>
    Private Sub InitializeHosts()
        Try
            For i As Integer = 1 To 5 + _sageAktuellPageOffset
                Dim panelHost As DragDockPanelHost = TabHost.AddHost()
                panelHost.IsAnimated = False
                AddHandler panelHost.OnHostChange, AddressOf Me._dragDockPanelHost_OnHostChange
            Next
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "InitializeHosts")
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the handler from every host before clearing it, so cleared hosts no longer call
    ''' back into this view. The host list is emptied afterwards. Any exception is logged and
    ''' swallowed, which can leave some hosts still attached.
    ''' </summary>
    Private Sub DisposeHosts()
        Try
            For Each panelHost As DragDockPanelHost In Me.TabHost.Hosts
                RemoveHandler panelHost.OnHostChange, AddressOf Me._dragDockPanelHost_OnHostChange
                panelHost.Clear()
            Next
            Me.TabHost.Hosts.Clear()
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "DisposeHosts")
        End Try
    End Sub

#Region "Event Handling"

    ''' <summary>
    ''' Exceptions from the presenter's Show are logged and not rethrown, so a failure leaves the
    ''' view loaded but empty.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            ' Jetzt wird die IsContentViewReady Eigenschaft am Presenter auf True gesetzt und die 
            ' Content der Shell wird erstellt.
            Me._presenter.IsContentViewReady = True
            ' Sobald Content zur Verfügung steht kann man das ControlCenter laden.
            If Me._presenter.ShowCenter Then
                Me._presenter.Show()
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "UserControl_Loaded")
        End Try
    End Sub


#Region "Drag-Dock Panels"

    ''' <summary>
    ''' Single entry point for every host event. Action events are forwarded to the part, while the
    ''' Can* queries write their answer into e.Result. Because e.Result is passed ByRef to the
    ''' helper methods, Visual Basic copies the assigned value back into the property after each
    ''' call.
    ''' </summary>
    Private Sub _dragDockPanelHost_OnHostChange(sender As Object, e As HostEventArgs)
        Select Case e.Typ
            Case EventTyp.DragStart
                TraceLog.Logger.LogVerbose("DragStarting..." & e.Panel.ID.ToString)
                ' Parts stay deactivated for the whole drag. The DragDrop case reactivates them
                ' only after the new layout has been written back by SynchroniseLayout.
                Me._presenter.DeactivateParts()
            Case EventTyp.DragDrop
                TraceLog.Logger.LogVerbose("DragDropped..." & e.Panel.ID.ToString)
                Me.SynchroniseLayout()
                Me._presenter.ActivateParts()
            Case EventTyp.Maximize
                TraceLog.Logger.LogVerbose("Maximizing... " & e.Panel.ID.ToString)
            Case EventTyp.Maximized
                TraceLog.Logger.LogVerbose("Maximized..." & e.Panel.ID.ToString)
            Case EventTyp.Minimize
                TraceLog.Logger.LogVerbose("Minimizing..." & e.Panel.ID.ToString)
            Case EventTyp.Minimized
                TraceLog.Logger.LogVerbose("Minimized..." & e.Panel.ID.ToString)
            Case EventTyp.Restore
                TraceLog.Logger.LogVerbose("Restoring..." & e.Panel.ID.ToString)
            Case EventTyp.Restored
                TraceLog.Logger.LogVerbose("Restored..." & e.Panel.ID.ToString)
            Case EventTyp.Properties
                TraceLog.Logger.LogVerbose("Properties..." & e.Panel.ID.ToString)
                HandlePanelProperties(e.Panel)
            Case EventTyp.Refresh
                TraceLog.Logger.LogVerbose("Refreshing..." & e.Panel.ID.ToString)
                HandlePanelRefresh(e.Panel)
            Case EventTyp.SwitchView
                TraceLog.Logger.LogVerbose("SwitchView..." & e.Panel.ID.ToString)
                HandlePanelSwitchView(e.Panel)
            Case EventTyp.CanSwitchView
                HandlePanelCanSwitchView(e.Panel, e.Result)
            Case EventTyp.CanMinimize
                HandlePanelCanMinimize(e.Panel, e.Result)
            Case EventTyp.CanMaximize
                HandlePanelCanMaximize(e.Panel, e.Result)
            Case EventTyp.CanClose
                HandlePanelCanClose(e.Panel, e.Result)
            Case EventTyp.CanEditProperties
                HandlePanelCanEditProperties(e.Panel, e.Result)
            Case EventTyp.Closing
                TraceLog.Logger.LogVerbose("Closing..." & e.Panel.ID.ToString)
                Me.ShowPanelClosingMessageBox(e.Panel)
                ' The host's own close is always cancelled. The panel is removed later, only if
                ' the user confirms in HandlePanelClosing, and then through RemovePanelSilent.
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' Each of the panel helpers below requires panel.Content to be an IPartControl. If the cast
    ''' fails, the error is only logged, and for the Can* variants the result is left at whatever
    ''' value the host put in.
    ''' </summary>
    Private Sub HandlePanelProperties(panel As DragDockPanel)
        Try
            ' Part(Control) holen
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            sender.OpenProperties()

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelProperties")
        End Try
    End Sub

    Private Sub HandlePanelRefresh(panel As DragDockPanel)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            ' The two flags are passed exactly as the part's Update method expects for a manual
            ' refresh. Their meaning is defined by IPartControl.
            sender.Update(True, False)

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelRefresh")
        End Try
    End Sub

    Private Sub HandlePanelSwitchView(panel As DragDockPanel)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            sender.SwitchView()

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelSwitchView")
        End Try
    End Sub

    ''' <summary>
    ''' Query helpers like this one assign the part's answer to result. The host then reads it from
    ''' e.Result to decide whether the command is available.
    ''' </summary>
    Private Sub HandlePanelCanSwitchView(panel As DragDockPanel, ByRef result As Object)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            result = sender.CanSwitchView

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelCanSwitchView")
        End Try
    End Sub

    Private Sub HandlePanelCanMinimize(panel As DragDockPanel, ByRef result As Object)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            result = sender.CanMinimizePanel

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelCanMinimize")
        End Try
    End Sub

    Private Sub HandlePanelCanMaximize(panel As DragDockPanel, ByRef result As Object)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            result = sender.CanMaximizePanel

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelCanMaximize")
        End Try
    End Sub

    Private Sub HandlePanelCanClose(panel As DragDockPanel, ByRef result As Object)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            result = sender.CanClosePart

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelCanClose")
        End Try
    End Sub

    Private Sub HandlePanelCanEditProperties(panel As DragDockPanel, ByRef result As Object)
        Try
            Dim sender As IPartControl = DirectCast(panel.Content, IPartControl)
            result = sender.CanEditProperties

        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelCanEditProperties")
        End Try
    End Sub

#End Region

#Region "Drill Down - Closing"

    ''' <summary>
    ''' The presenter is deactivated before the box opens. Every path through HandlePanelClosing or
    ''' HandleDrillDownChildrenClosing ends in Activate, so the two stay paired.
    ''' </summary>
    Private Sub ShowPanelClosingMessageBox(panel As DragDockPanel)
        Me._presenter.Deactivate(False)
        Dim vm As New CustomMessageBoxViewModel(False)
        vm.ButtonText2 = My.Resources.Resources.Close
        vm.MessageFooter = My.Resources.Resources.PartClosingMessage
        vm.Title = _presenter.AppInfo.ApplicationTitle
        vm.Type = MessageType.Confirmation2Buttons

        ' The lambda captures the panel, so the callback knows which panel the answer refers to.
        ' The sender is the view model itself, which the handler closes after acting.
        AddHandler vm.StateChanged,
            Sub(s, e)
                Me.HandlePanelClosing(panel, DirectCast(s, CustomMessageBoxViewModel), e.State)
            End Sub

        PartHelperPublic.OpenMessagebox(Me._presenter.AppInfo, Me.ControlCenterGrid, False, vm, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Unlike the panel closing box, this one does not deactivate the presenter. It is only opened
    ''' from HandlePanelClosing, while the presenter is still deactivated from that box.
    ''' </summary>
    Private Sub ShowRemoveDrillDownChildrenMessageBox(drilldownChildren As IEnumerable(Of IPartControl))
        Dim vm As New CustomMessageBoxViewModel(False)
        vm.ButtonText2 = My.Resources.Resources.Close
        vm.MessageFooter = My.Resources.Resources.CloseDrilldownChildren
        vm.Title = _presenter.AppInfo.ApplicationTitle
        vm.Type = MessageType.Confirmation2Buttons

        AddHandler vm.StateChanged,
            Sub(s, e)
                Me.HandleDrillDownChildrenClosing(drilldownChildren, DirectCast(s, CustomMessageBoxViewModel), e.State)
            End Sub

        PartHelperPublic.OpenMessagebox(Me._presenter.AppInfo, Me.ControlCenterGrid, False, vm, 0, Nothing)
    End Sub

    Private Sub HandleDrillDownChildrenClosing(drilldownChildren As IEnumerable(Of IPartControl), msgBoxViewModel As CustomMessageBoxViewModel, state As StateChangedEventArgs.CustomMessageBoxState)
        ' A null or empty list skips straight to closing the box and reactivating. Count here is
        ' the LINQ extension, so the sequence is enumerated once to count and again in the loop or
        ' in RemoveDrilldownChildren.
        If (drilldownChildren IsNot Nothing AndAlso drilldownChildren.Count > 0) Then
            If (state = StateChangedEventArgs.CustomMessageBoxState.Ok) Then
                Me._presenter.RemoveDrilldownChildren(drilldownChildren)
            Else
                ' Declining keeps the drill-down children, and each is refreshed so it shows its
                ' state without the parent that was just removed.
                For Each child As IPartControl In drilldownChildren
                    child.Refresh()
                Next child
            End If
        End If

        msgBoxViewModel.Close()
        Me._presenter.Activate()
    End Sub

    ''' <summary>
    ''' Only an Ok answer removes anything. Any other state just closes the box and reactivates the
    ''' presenter in the Finally block.
    ''' </summary>
    Private Sub HandlePanelClosing(panel As DragDockPanel, msgBoxViewModel As CustomMessageBoxViewModel, state As StateChangedEventArgs.CustomMessageBoxState)
        Dim reactivate As Boolean = True
        Try
            If (state = StateChangedEventArgs.CustomMessageBoxState.Ok) Then
                Dim part As IPartControl = DirectCast(panel.Content, IPartControl)
                ' Parts without Metadata are not removed.
                If (part.Metadata IsNot Nothing) Then
                    Dim children = Me._presenter.GetDrilldownChildren(part.Metadata.ConfigurationId)
                    ' When drill-down children exist, the second box is opened and reactivation is
                    ' handed to its handler, so Activate runs once, after the user answers that
                    ' box. The part itself is removed either way; the children box only decides
                    ' about the children.
                    If (children IsNot Nothing AndAlso children.Count > 0) Then
                        Me.ShowRemoveDrillDownChildrenMessageBox(children)
                        reactivate = False
                    End If
                    Me._presenter.RemovePart(part)
                    Me.TabHost.CurrentHost.RemovePanelSilent(panel)
                End If
            End If
        Catch ex As ServerException
            ' Server and client exceptions show their own message. Any other exception is logged
            ' and shows a generic resource text instead.
            Me._presenter.ShowCustomMessageBox(Me.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
        Catch ex As ClientException
            Me._presenter.ShowCustomMessageBox(Me.ControlCenterGrid, ex.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "HandlePanelClosing")
            Me._presenter.ShowCustomMessageBox(Me.ControlCenterGrid, My.Resources.Resources.UpdateMethodErrorBase, MessageType.Error, "", "", "", False, True, False, Nothing)
        Finally
            If (reactivate) Then
                Me._presenter.Activate()
            End If
        End Try
        ' Runs after the Finally block, so the confirmation box is closed whether or not removal
        ' succeeded. If the error message box itself throws, though, this line is not reached.
        msgBoxViewModel.Close()
    End Sub

#End Region


#End Region


#Region "Panels"


    ''' <summary>
    ''' Rebuilds all pages from scratch. The old hosts are disposed, then for each page p a new host
    ''' gets the width from Pages(p - 1) (page 1 reads Pages(0)) and one panel per part whose
    ''' Layout.PageIndex equals p. Parts are added in row then column order. Batch mode is on for
    ''' TabHost and each page while panels are added.
    ''' </summary>
    Public Sub CreatePanels()
        Dim pageIdx As Integer = Me._presenter.HostConfig.CurrentPageIndex
        Dim pageHost As DragDockPanelHost = Nothing

        Try
            Dim currentPage As Int16
            Me.DisposeHosts()
            Me.TabHost.IsBatch = True
            Dim maximized As DragDockPanel = Nothing
            Me.CreatePartSageAktuell()
            For p As Int16 = 1 To 5 + _sageAktuellPageOffset
                currentPage = p
                maximized = Nothing

                pageHost = TabHost.AddHost

                pageHost.IsBatch = True
                pageHost.IsAnimated = False
                AddHandler pageHost.OnHostChange, AddressOf Me._dragDockPanelHost_OnHostChange
                ' The title bar's tab header is moved to the page being built, before and again
                ' after its panels are added. After the loop it is left on the last page.
                Me._presenter.TitleBar.GetView.TabHeader.Page = currentPage

                pageHost.Width = Me._presenter.HostConfig.Pages(p - 1).Width
                TraceLog.Logger.LogVerbose("Restoring Width for Page {0} = {1}", currentPage, pageHost.Width)
                ' A part whose PageIndex is outside 1 to 5 + offset matches no page and gets no
                ' panel.
                Dim parts = From cp As IPartControl In Me._presenter.Cockpit.PartsPool.Parts
                            Where cp.Metadata.Layout.PageIndex = currentPage
                            Order By cp.Metadata.Layout.RowIndex, cp.Metadata.Layout.ColumnIndex
                For Each part As IPartControl In parts
                    Dim panel As DragDockPanel = Me.CreatePanel(part)
                    panel.SetSize(part.Metadata.Layout.Width, part.Metadata.Layout.Height, pageHost)
                    TraceLog.Logger.LogVerbose("Set size of Part({0}): Width = {1}, Height = {2}.", part.Metadata.Name, part.Metadata.Layout.Width, part.Metadata.Layout.Height)

                    panel.Page = currentPage
                    pageHost.AddPanel(panel)
                    ' A minimized part is minimized after AddPanel, so the panel already belongs
                    ' to its host. A maximized part is only remembered at this point.
                    If part.Metadata.Layout.State = WindowState.Minimized Then
                        panel.Minimize()
                        panel.IsMinimized = True
                    ElseIf part.Metadata.Layout.State = WindowState.Maximized Then
                        ' If several parts on a page are stored as maximized, the last one in
                        ' row/column order wins, because each match overwrites the variable.
                        maximized = panel
                    End If
                    panel.HeightToRestoreFromMinimizedState = part.Metadata.Layout.RestoreHeight
                Next
                Me._presenter.TitleBar.GetView.TabHeader.Page = currentPage
                pageHost.IsBatch = False
                If maximized IsNot Nothing Then
                    ' Maximizing waits until the page has left batch mode, so it runs after all
                    ' panels of the page are in place.
                    maximized.Maximize()
                    maximized = Nothing
                End If
                pageHost.IsAnimated = False

            Next
            Me._presenter.TitleBar.GetView.TabHeader.Page = currentPage

            Me.TabHost.IsBatch = False
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "CreatePanels")
            ' If an exception occurs mid-build, batch mode is switched off on the current page and
            ' on TabHost, so they do not stay in batch mode. Pages after the failing one are not
            ' created.
            If pageHost IsNot Nothing Then
                pageHost.IsBatch = False
            End If
            Me.TabHost.IsBatch = False
        Finally
            Me._presenter.TitleBar.GetView.UpdateTabHeaderWidth()
            ' The header is set to page 1 first when it already shows pageIdx, so the final
            ' assignment is a real change of value. For example, with pageIdx 3 and the header on
            ' 3 it goes 3, 1, 3; only when pageIdx is 1 does it stay on 1.
            If Me._presenter.TitleBar.GetView.TabHeader.Page = pageIdx Then
                Me._presenter.TitleBar.GetView.TabHeader.Page = 1
            End If
            Me._presenter.TitleBar.GetView.TabHeader.Page = pageIdx

            ' The header switches to the SageAktuell tab only when the presenter's conditions hold
            ' and it is the first day of the month. Otherwise it stays on pageIdx.
            If Me._presenter.CheckSageAktuellConditions = False Then
            ElseIf Me._presenter.FirstDayInMonth Then
                Me._presenter.TitleBar.GetView.TabHeader.Page = TabEnums.SageAktuell
            End If

            ' Restoring the saved layout is not counted as an edit, so the configuration is marked
            ' unchanged even if widths were touched while building.
            Me._presenter.HostConfig.HasChanges = False
        End Try
    End Sub

    ''' <summary>
    ''' Title and both icons are bound one-way from the part, so later changes on the part update
    ''' the panel header. Each panel gets a fresh Guid, so panel IDs differ on every rebuild.
    ''' </summary>
    Private Function CreatePanel(part As IPartControl) As DragDockPanel
        ' Panel erzeugen
        Dim titleBinding As New Binding
        titleBinding.Source = part
        titleBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
        titleBinding.Path = New System.Windows.PropertyPath("Title")

        Dim iconBinding As New Binding
        iconBinding.Source = part
        iconBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
        iconBinding.Path = New System.Windows.PropertyPath("PartIcon")

        Dim iconOverlayBinding As New Binding
        iconOverlayBinding.Source = part
        iconOverlayBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
        iconOverlayBinding.Path = New System.Windows.PropertyPath("PartIconOverlay")

        Dim result As New DragDockPanel(Guid.NewGuid)

        With result
            .Content = part
            .Row = part.Metadata.Layout.RowIndex
            .Column = part.Metadata.Layout.ColumnIndex

            .SetBinding(DragDockPanel.TitleProperty, titleBinding)
            .SetBinding(DragDockPanel.IconProperty, iconBinding)
            .SetBinding(DragDockPanel.OverlayIconProperty, iconOverlayBinding)

            .SizeSetting = SharedFunctions.GetHeightSettings(part)
            .IsMinimized = part.Metadata.Layout.State = WindowState.Minimized
        End With

        Return result
    End Function


    Private Sub CreatePartSageAktuell()
    End Sub

    ''' <summary>
    ''' Writes the host's width into the page entry at PageID - 1 and each panel's row, column and
    ''' size into its part's layout metadata. The page width is skipped when HostConfig has no
    ''' pages.
    ''' </summary>
    Private Sub SavePanelLayout(host As DragDockPanelHost)
        If (Me._presenter.HostConfig IsNot Nothing AndAlso Me._presenter.HostConfig.Pages IsNot Nothing AndAlso Me._presenter.HostConfig.Pages.Count > 0) Then
            ' The page's Width property is passed ByRef, so Visual Basic writes the new width back
            ' to it after ChangePropertyValue. HasChanges is set only when the value actually
            ' differed.
            If (Me.ChangePropertyValue(Me._presenter.HostConfig.Pages(host.PageID - 1).Width, host.Width)) Then
                Me._presenter.HostConfig.HasChanges = True
            End If
            TraceLog.Logger.LogVerbose("Saving Width for Page {0} = {1}", host.PageID, host.Width)
        End If
        For Each panel As DragDockPanel In host.Children
            Dim part As IPartControl = DirectCast(panel.Content, IPartControl)
            ' The result is OR-ed with the existing flag, so a change recorded earlier is not
            ' cleared by a later save that finds nothing new.
            part.Metadata.HasChanges = part.Metadata.HasChanges Or PartHelperPublic.PanelLayoutToPart(panel, panel.Row, panel.Column, part.Metadata.Layout)
        Next
    End Sub

    ''' <summary>
    ''' Returns False without assigning when either side is Nothing; for value types that check
    ''' never matches. Example: old 800, new 800 gives False and no write, while old 800, new 820
    ''' assigns 820 and returns True.
    ''' </summary>
    Private Function ChangePropertyValue(Of T)(ByRef oldValue As T, newValue As T) As Boolean
        If (oldValue Is Nothing OrElse newValue Is Nothing) Then
            Return False
        End If

        Dim changed As Boolean = False
        If (Not oldValue.Equals(newValue)) Then
            oldValue = newValue
            changed = True
        End If
        Return changed
    End Function


#End Region

#Region "Misc"

    ''' <summary>
    ''' The layout is saved before the hosts are cleared, so positions of panels about to disappear
    ''' still reach the metadata. The hosts themselves remain registered.
    ''' </summary>
    Public Sub ClearView()
        Try
            SynchroniseLayout()
            For Each panelHost As DragDockPanelHost In Me.TabHost.Hosts
                panelHost.Clear()
            Next
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "ClearView")
        End Try
    End Sub

    ''' <summary>
    ''' An exception on one host is logged and stops the loop, so hosts after it are not saved in
    ''' that pass.
    ''' </summary>
    Public Sub SynchroniseLayout()
        Try
            For Each panelHost As DragDockPanelHost In Me.TabHost.Hosts
                SavePanelLayout(panelHost)
            Next
        Catch ex As Exception
            TraceLog.Logger.LogError(ex, "SynchroniseLayout")
        End Try
    End Sub

#End Region

#Region "IDisposable Members"

    ''' <summary>
    ''' Only detaches and clears the hosts; the presenter is not touched here.
    ''' </summary>
    Public Sub Dispose()
        Me.DisposeHosts()
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Every page host follows the control's new width minus 3. For example, a width of 1003 gives
    ''' hosts that are 1000 wide. Height changes are only logged.
    ''' </summary>
    Private Sub UserControl_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs)

        TraceLog.Logger.LogVerbose("ControlCenterView.SizeChanged(): Width = {0}, Height = {1}.", e.NewSize.Width, e.NewSize.Height)
        For Each panelHost As DragDockPanelHost In Me.TabHost.Hosts
            If (e.WidthChanged) Then
                panelHost.Width = e.NewSize.Width - 3
            End If
        Next

    End Sub

    ''' <summary>
    ''' The base preview handling runs first, then the wheel event is passed to the shared zoom
    ''' logic for the zoom slider.
    ''' </summary>
    Private Sub UserControl_PreviewMouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseWheelEventArgs)
        MyBase.OnPreviewMouseWheel(e)
        SharedFunctions.ZoomByUser(Me.ZoomSlider, e)
    End Sub

    Private Sub UserControl_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs)
        MyBase.OnPreviewMouseDown(e)
        ' The zoom reset is applied only after the content view is ready. The DataContext must be
        ' a ControlCenterViewModel, since it is cast directly.
        If SharedFunctions.ShouldZoomResetByUser(Me.ZoomSlider, e) AndAlso Me._presenter.IsContentViewReady Then
            Dim viewModel = DirectCast(Me.DataContext, ControlCenterViewModel)
            viewModel.ZoomFactorReset()
        End If
    End Sub

End Class
