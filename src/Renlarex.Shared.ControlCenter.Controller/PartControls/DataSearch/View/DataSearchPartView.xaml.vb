' Shows a master part and an optional detail part in a drag-dock tab host, with each part wrapped
' in a DragDockPanel whose title and icons are bound to the part. On the first Loaded,
' CreatePanels builds one host. It adds the master and then the detail, restores each part's saved
' minimized or maximized state, and subscribes to each part's async load completion. When the
' master finishes loading successfully, the presenter's drilldown parameters are cleared and the
' detail part is updated. Host events are turned into part queries and actions, and panel moves
' are written back into each part's layout metadata.
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Controls.Primitives

Imports Renlarex.Shared.Wpf.DragDock
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataSearch.ViewModel
Imports Renlarex.Shared.Presentation.Infrastructure.Interfaces
Imports System.Windows.Controls
Imports WindowState = Renlarex.Shared.RealTimeData.Common.Enumerations.WindowState
Imports System.ComponentModel.Composition
Imports Renlarex.Shared.ControlCenter.Export
Imports System.IO
Imports System.Xaml
Imports Renlarex.Shared.Core.Serialization
Imports Renlarex.Core.Logging

Namespace PartControls.DataSearch.View

    Public Class DataSearchPartView

        ''' <summary>
        ''' Set once by the constructor and never Nothing afterwards. It is used to reset drilldown
        ''' parameters, to update the detail part, and to report detail panels becoming visible.
        ''' </summary>
        Private _presenter As DataSearchPartControl

        ''' <summary>
        ''' The value is stored directly in DataContext. The getter returns Nothing while
        ''' DataContext is unset, and DirectCast throws if DataContext holds some other type.
        ''' </summary>
        Public Property ViewModel() As DataSearchPartViewModel
            Get
                Return DirectCast(DataContext, DataSearchPartViewModel)
            End Get
            Set(value As DataSearchPartViewModel)
                DataContext = value
            End Set
        End Property

        ''' <summary>
        ''' The theme is applied before InitializeComponent. The presenter check runs only after the
        ''' XAML has loaded, so a Nothing presenter throws after the visual tree already exists.
        ''' </summary>
        Public Sub New(presenter As DataSearchPartControl)

            ' ccSilverGreen:Resources
            Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            ' ccSilverGreen:Resources

            InitializeComponent()

            If presenter Is Nothing Then Throw New ArgumentNullException("presenter")
            _presenter = presenter

        End Sub

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)

            ' WPF raises Loaded again whenever the control re-enters a visual tree. An existing
            ' current host means the panels were built on an earlier load, so building them again
            ' would duplicate them.
            If TabHost.CurrentHost IsNot Nothing Then Return

            CreatePanels()

        End Sub

        Private Sub UserControl_Unloaded(sender As Object, e As RoutedEventArgs)
        End Sub

#Region "Operations for panels"

        ''' <summary>
        ''' Tears down every host: it detaches the host-change handler and each part's load handler,
        ''' clears the host, and finally empties the host list. Any exception is logged and
        ''' swallowed, so a failure can leave some hosts uncleared.
        ''' </summary>
        Private Sub Clear()

            Try

                For Each h As DragDockPanelHost In TabHost.Hosts

                    ' A freshly created delegate can still remove the earlier subscription,
                    ' because delegate equality compares target and method.
                    RemoveHandler h.OnHostChange, New HostChange(AddressOf _dragDockPanelHost_OnHostChange)

                    'Because we don't use Master parts inside a MultiPanel we can cast here to DragDockPanel
                    'only unwind the handlers because somewhere the objects are still referenced from the adorners
                    For Each item In h.Children
                        If TypeOf item Is DragDockMultiPanel Then
                            Dim multiPanel = CType(item, DragDockMultiPanel)

                            For Each panel As DragDockPanel In multiPanel.Panels
                                Dim part = CType(panel.Content, IPartControl)
                                RemoveHandlerAsyncLoadCompleted(part)
                            Next

                        ElseIf TypeOf item Is DragDockPanel Then
                            Dim panel = CType(item, DragDockPanel)

                            Dim part = CType(panel.Content, IPartControl)
                            RemoveHandlerAsyncLoadCompleted(part)

                        End If
                    Next

                    ' Handlers are detached before the host is cleared, because the panels'
                    ' Content is still read while walking the children.
                    h.Clear()

                Next

                TabHost.Hosts.Clear()

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' TabHost and the new host stay in batch mode while both panels are added. The saved
        ''' Maximized state is collected through masterPanel instead of being applied at once, and
        ''' it is applied only after batching ends.
        ''' </summary>
        Private Sub CreatePanels()

            Try

                TabHost.IsBatch = True

                Dim masterPanel As DragDockPanel = Nothing

                Dim detailHost As DragDockPanelHost

                ' AddHost is expected to make the new host TabHost.CurrentHost, which the
                ' visibility step and later lookups rely on.
                detailHost = TabHost.AddHost()
                detailHost.Mode = HostMode.ActiveOnly
                detailHost.IsBatch = True
                detailHost.IsAnimated = False

                AddHandler detailHost.OnHostChange, New HostChange(AddressOf _dragDockPanelHost_OnHostChange)

                CreateMasterPanel(detailHost, masterPanel)

                ' Passing Nothing as the container puts the detail directly into the host instead
                ' of into a multi panel.
                CreateDetailPanel(detailHost, masterPanel, Nothing)

                detailHost.IsBatch = False
                detailHost.IsAnimated = False

                ' Whichever part was saved as Maximized gets maximized now. Because the detail is
                ' processed after the master, if both were saved as Maximized, the detail panel is
                ' the one maximized here.
                If masterPanel IsNot Nothing Then
                    masterPanel.Maximize()
                    masterPanel = Nothing
                End If

                TabHost.IsBatch = False

                TabHost.CurrentHost.Visibility = Visibility.Visible

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Wraps a part in a new panel with a fresh Guid. Title, Icon and OverlayIcon are bound to
        ''' the part's Title, PartIcon and PartIconOverlay properties, so later changes on the part
        ''' show up on the panel.
        ''' </summary>
        Private Function CreatePanel(part As IPartControl) As DragDockPanel

            Dim titleBind As New Binding()

            titleBind.Source = part
            titleBind.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            titleBind.Path = New PropertyPath("Title")

            Dim iconBind As New Binding()

            iconBind.Source = part
            iconBind.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            iconBind.Path = New PropertyPath("PartIcon")

            Dim iconOverlayBind As New Binding()

            iconOverlayBind.Source = part
            iconOverlayBind.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            iconOverlayBind.Path = New PropertyPath("PartIconOverlay")

            Dim p As New DragDockPanel(Guid.NewGuid)

            With p

                .Content = part

                ' Row, column and minimized state are copied only when the part has a layout.
                ' Otherwise the panel keeps its own defaults.
                If part.Metadata.Layout IsNot Nothing Then
                    .Row = part.Metadata.Layout.RowIndex
                    .Column = part.Metadata.Layout.ColumnIndex
                    .IsMinimized = (part.Metadata.Layout.State = WindowState.Minimized)
                End If

                .SetBinding(DragDockPanel.TitleProperty, titleBind)
                .SetBinding(DragDockPanel.IconProperty, iconBind)
                .SetBinding(DragDockPanel.OverlayIconProperty, iconOverlayBind)

                .SizeSetting = DataSearchPartView.GetHeightSettings(part)

            End With

            Return p

        End Function

        ''' <summary>
        ''' Marks the panel as master. With a detail present, it takes its saved layout height, so
        ''' Master.Metadata.Layout must not be Nothing then. Without a detail, it takes the host
        ''' height minus 10 so it fills the host.
        ''' </summary>
        Private Sub CreateMasterPanel(host As DragDockPanelHost, ByRef maximizedPanel As DragDockPanel)

            If host Is Nothing Then Return

            'Add View for master part
            'Important: Masterpanel must be always maximized
            Dim p As DragDockPanel = CreatePanel(ViewModel.Master)
            p.IsMaster = True
            If ViewModel.Detail IsNot Nothing Then
                p.SetSize(0, ViewModel.Master.Metadata.Layout.Height, host)
            Else
                p.SetSize(0, host.Height - 10, host)
            End If

            host.AddPanel(p)
            ' The master is maximized right after it is added. RestorePanelState may then minimize
            ' it, or record it for maximizing after the batch.
            p.Maximize()
            RestorePanelState(ViewModel.Master, p, maximizedPanel)

            'Add to EventSink
            AddHandlerAsyncLoadCompleted(ViewModel.Master)

        End Sub

        ''' <summary>
        ''' Does nothing when there is no detail part. The detail's layout must not be Nothing,
        ''' because its height is read from it unconditionally.
        ''' </summary>
        Private Sub CreateDetailPanel(host As DragDockPanelHost, ByRef maximizedPanel As DragDockPanel, detailContainer As DragDockMultiPanel)

            If ViewModel.Detail Is Nothing Then Return

            'Add View for detail part
            Dim detail As IPartControl = ViewModel.Detail
            Dim pDetail As DragDockPanel = CreatePanel(detail)

            pDetail.SetSize(0, detail.Metadata.Layout.Height, host)
            ' The detail is placed on page 1, while the master keeps the panel's default page.
            pDetail.Page = 1

            ' With a container, the detail becomes one of the container's inner panels. Otherwise
            ' it is a direct child of the host.
            If detailContainer IsNot Nothing Then
                host.AddPanel2MultiPanel(detailContainer, pDetail)
            Else
                host.AddPanel(pDetail)
            End If

            RestorePanelState(detail, pDetail, maximizedPanel)

            'Add to EventSink
            AddHandlerAsyncLoadCompleted(detail)

        End Sub

        ''' <summary>
        ''' Paired with RemoveHandlerAsyncLoadCompleted, which detaches the same handler by delegate
        ''' equality.
        ''' </summary>
        Private Sub AddHandlerAsyncLoadCompleted(part As IPartControl)

            AddHandler part.AsyncLoadCompleted, New AsyncLoadCompletedHandler(AddressOf Part_AsyncLoadCompleted)

        End Sub

        Private Sub RemoveHandlerAsyncLoadCompleted(part As IPartControl)

            RemoveHandler part.AsyncLoadCompleted, New AsyncLoadCompletedHandler(AddressOf Part_AsyncLoadCompleted)

        End Sub

        ''' <summary>
        ''' Only a load that is neither canceled nor failed goes on. For example, when the master
        ''' reload ends with IsCanceled False and IsError False, the drilldown parameters become
        ''' Nothing and the detail is updated. A canceled or failed load leaves the detail
        ''' untouched.
        ''' </summary>
        Private Sub Part_AsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)

            Dim part As IPartControl = DirectCast(sender, IPartControl)
            Dim panel As DragDockPanel = Nothing

            TraceLog.Logger.LogVerbose("Part_AsyncLoadCompleted | Part.Name = " & If(part IsNot Nothing AndAlso part.Metadata IsNot Nothing, part.Metadata.Name, "-- Metadata = null --") &
                                                                    " | e.IsCancelled = " & CStr(e.IsCanceled) &
                                                                    " | e.IsError = " & CStr(e.IsError))

            If Not e.IsCanceled AndAlso Not e.IsError Then

                ' The search covers only TabHost.CurrentHost. The part must be found there,
                ' because panel.IsMaster is read right after without a Nothing check.
                FindPanelByPart(part, panel, Nothing)

                If panel.IsMaster = True Then
                    'Clear filter, for the next load
                    _presenter.MasterDrilldownParams = Nothing

                    _presenter.UpdateDetailPart()

                End If

            End If

        End Sub

        ''' <summary>
        ''' Matches with part.Equals against each single panel and each multi-panel's inner panels.
        ''' When several match, the last one wins. dragDockMultiPanel ends up as the last multi
        ''' panel seen among the children, whether or not that multi panel holds the part.
        ''' </summary>
        Private Sub FindPanelByPart(part As IPartControl, ByRef panel As DragDockPanel, ByRef dragDockMultiPanel As DragDockMultiPanel)

            Dim p As DragDockPanel
            panel = Nothing
            dragDockMultiPanel = Nothing

            For Each item In TabHost.CurrentHost.Children
                If TypeOf item Is DragDockMultiPanel Then 'MultiPanel
                    dragDockMultiPanel = DirectCast(item, DragDockMultiPanel)

                    For Each singlePanel As DragDockPanel In DirectCast(item, DragDockMultiPanel).Panels
                        If part.Equals(CType(singlePanel.Content, IPartControl)) Then
                            panel = singlePanel
                        End If
                    Next

                ElseIf TypeOf item Is DragDockPanel Then 'Single Panel

                    p = DirectCast(item, DragDockPanel)

                    If part.Equals(CType(p.Content, IPartControl)) Then
                        panel = p
                    End If

                End If
            Next

        End Sub

        ''' <summary>
        ''' A Minimized part is minimized right away. A Maximized part is only recorded in
        ''' maximizedPanel, so the caller can maximize it after batching. A Normal part keeps its
        ''' current state. The restore height is copied in every case, so part.Metadata.Layout must
        ''' not be Nothing.
        ''' </summary>
        Private Sub RestorePanelState(part As IPartControl, panel As DragDockPanel, ByRef maximizedPanel As DragDockPanel)

            If part Is Nothing Then Return
            If panel Is Nothing Then Return

            If part.Metadata.Layout.State = WindowState.Minimized Then
                'Minimizing must happens first (after AddPanel), because the master part must remain
                'expanded (Example Key Figures)
                panel.Minimize()
                panel.IsMinimized = True
            ElseIf part.Metadata.Layout.State = WindowState.Maximized Then
                maximizedPanel = panel
            End If

            panel.HeightToRestoreFromMinimizedState = part.Metadata.Layout.RestoreHeight

        End Sub

        ''' <summary>
        ''' The minimum height is at least 100, and the default height starts at 200. The saved
        ''' layout height is used only when it exceeds the minimum. For example, MinimumHeight 50
        ''' with layout height 150 gives a minimum of 100 and a default of 150. The minimum width is
        ''' always 145.
        ''' </summary>
        Public Shared Function GetHeightSettings(part As IPartControl) As SizeSettingValues

            Dim sizeSetting As New SizeSettingValues
            Dim minHeight As Double = 100
            Dim defaultHeight As Double = 200

            If part.Metadata.MinimumHeight > minHeight Then
                minHeight = part.Metadata.MinimumHeight
            End If

            If part.Metadata.Layout IsNot Nothing AndAlso part.Metadata.Layout.Height > minHeight Then
                defaultHeight = part.Metadata.Layout.Height
            End If

            ' This is reached only when the minimum exceeds 200 and the layout height does not
            ' exceed it. For example, MinimumHeight 300 with layout height 250 keeps the default
            ' at 200, which is below 300, so the default becomes 600.
            If defaultHeight < minHeight Then
                'There is an inconsistency in the layout database (the default height is lower than Metadata.MinimumHeight
                defaultHeight = minHeight * 2
            End If

            sizeSetting.DefaultHeight = defaultHeight
            sizeSetting.MinSize = New Size(145, minHeight)

            Return sizeSetting

        End Function

#End Region '"Operations for panels"

#Region "DragDock Client Events"

        ''' <summary>
        ''' Only position changes trigger a layout save. The host-change, empty-host and
        ''' CompleteChanged cases do nothing. The Can* cases write the answer into e.Result, which
        ''' keeps the host's own value when no part is resolved.
        ''' </summary>
        Private Sub _dragDockPanelHost_OnHostChange(sender As Object, e As HostEventArgs)

            Dim h As DragDockPanelHost = DirectCast(sender, DragDockPanelHost)

            Select Case e.Typ
                Case EventTyp.AfterHostChange
                    'do NOT transform the layout here, because dock events does not arrive in order, so it can happen that the 
                    '"New Host" event arrives later then the "DragDockElementPosChanged"

                Case EventTyp.BeforeHostChange
                    'As soon as a host is beeing changed (add, delete) we delete everything that is physically registered on the old host
                    'We don´t need any changed layout information.

                Case EventTyp.DragDockElementPosChanged
                    'Layout has been changed
                    'First transform layout..

                    SynchroniseLayout(h)

                Case EventTyp.HostSwitchEmpty
                    'no Parts are visible => switch to (MasterAndDetail)?

                Case EventTyp.ShowPanelProperties
                    HandlePanelProperties(e.Panel)

                Case EventTyp.RefreshPanel
                    HandlePanelRefresh(e.Panel)

                Case EventTyp.SwitchView
                    HandlePanelSwitchView(e.Panel)

                Case EventTyp.CanSwitchView
                    HandlePanelCanSwitchView(e.Panel, e.Result)

                Case EventTyp.CanMinimizePanel
                    HandlePanelCanMinimize(e.Panel, e.Result)

                Case EventTyp.CanMaximizePanel
                    HandlePanelCanMaximize(e.Panel, e.Result)

                Case EventTyp.CanClosePanel
                    HandlePanelCanClose(e.Panel, e.Result)

                Case EventTyp.CanEditProperties
                    HandlePanelCanEditProperties(e.Panel, e.Result)

                Case EventTyp.CanClearPanel
                    ' Clearing a panel is always refused, whatever the part.
                    e.Result = False

                Case EventTyp.PanelAdd
                    'We're only inrested in Panels, not in multi panels
                    'They are handled with CompleteChanged.
                    'DragDockMultiPanel is derived from DragDockPanel
                    If TypeOf e.Panel Is DragDockMultiPanel Then
                        'This code block is empty on purpose
                    Else
                        ' Removing the handler before adding it keeps a single subscription, even
                        ' if PanelAdd fires more than once for the same panel.
                        RemoveHandler e.Panel.HiddenChanged, New HiddenChangedEventHander(AddressOf OnPanelBecameVisible)
                        AddHandler e.Panel.HiddenChanged, New HiddenChangedEventHander(AddressOf OnPanelBecameVisible)
                    End If

                    'Important: if PartControl event PartChanged Handels columns width changed
                    'then this is executed every time, when e.g. the DockHost column width is changed (= Panel width changed)!

                Case EventTyp.CompleteChanged
                ' PanelRemove undoes the subscription made on PanelAdd. Multi panels were never
                ' subscribed, so removing the handler from them has no effect.
                Case EventTyp.PanelRemove
                    RemoveHandler e.Panel.HiddenChanged, New HiddenChangedEventHander(AddressOf OnPanelBecameVisible)

            End Select

        End Sub

#End Region '"DragDock Client Events"

#Region "Filter"

        ''' <summary>
        ''' Reacts only when a panel turns visible, not when it hides, and passes the panel's part
        ''' to the presenter.
        ''' </summary>
        Private Sub OnPanelBecameVisible(sender As DragDockPanel, e As HiddenEventArgs)

            If Not e.IsHidden Then
                Dim part As IPartControl = DirectCast(sender.Content, IPartControl)
                If part IsNot Nothing Then _presenter.DetailPanelBecameVisible(part)
            End If

        End Sub

#End Region 'Filter

#Region "Toolbar mode selection"

        ''' <summary>
        ''' Every child is cast to DragDockPanel, which works for multi panels because they derive
        ''' from it. Each non-master child overwrites the result, so the answer comes from the last
        ''' non-master child. For a multi panel, the answer is its last non-hidden inner panel. The
        ''' result is Nothing when only the master exists.
        ''' </summary>
        Friend Function GetActiveDetailPart() As IPartControl

            Dim part As IPartControl = Nothing
            Dim panel As DragDockPanel

            For Each item In TabHost.CurrentHost.Children

                panel = DirectCast(item, DragDockPanel)

                If Not panel.IsMaster Then
                    If TypeOf item Is DragDockMultiPanel Then 'MultiPanel
                        For Each singlePanel As DragDockPanel In DirectCast(item, DragDockMultiPanel).Panels
                            If Not singlePanel.IsHidden Then
                                part = CType(singlePanel.Content, IPartControl)
                            End If
                        Next
                        ' Skips the single-panel assignment, so a multi panel with every inner
                        ' panel hidden leaves the earlier result in place.
                        Continue For
                    End If
                    part = CType(panel.Content, IPartControl)
                End If

            Next

            GetActiveDetailPart = part

        End Function

#End Region '"Toolbar mode selection"

#Region "Panel event handlers"

        ''' <summary>
        ''' Opens the part's properties. Exceptions from the part are logged and never reach the
        ''' drag-dock host.
        ''' </summary>
        Private Sub HandlePanelProperties(panel As DragDockPanel)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then part.OpenProperties()

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        Private Sub HandlePanelRefresh(panel As DragDockPanel)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then
                    ' A refresh request triggers the same Update call that HandlePanelSwitchView
                    ' makes after switching.
                    part.Update(True, False)
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        Private Sub HandlePanelSwitchView(panel As DragDockPanel)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then
                    part.SwitchView()
                    part.Update(True, False)
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' result is changed only when a part is resolved. Otherwise the host's value is left as it
        ''' was.
        ''' </summary>
        Private Sub HandlePanelCanSwitchView(panel As DragDockPanel, ByRef result As Object)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then result = part.CanSwitchView

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End Sub

        ''' <summary>
        ''' Unlike the handlers above, the Can* handlers from here on log only the exception
        ''' message.
        ''' </summary>
        Private Sub HandlePanelCanMinimize(panel As DragDockPanel, ByRef result As Object)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then result = part.CanMinimizePanel

            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try

        End Sub

        Private Sub HandlePanelCanMaximize(panel As DragDockPanel, ByRef result As Object)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then result = part.CanMaximizePanel

            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try

        End Sub

        Private Sub HandlePanelCanClose(panel As DragDockPanel, ByRef result As Object)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then result = part.CanClosePart

            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try

        End Sub

        Private Sub HandlePanelCanEditProperties(panel As DragDockPanel, ByRef result As Object)

            Try

                Dim part As IPartControl = GetPartControl(panel)
                If part IsNot Nothing Then result = part.CanEditProperties

            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' For a multi panel, the part comes from its selected inner panel, and the result is
        ''' Nothing when no inner panel is selected. For a plain panel, the part is the panel's
        ''' Content.
        ''' </summary>
        Private Function GetPartControl(panel As DragDockPanel) As IPartControl

            If panel Is Nothing Then
                Return Nothing
            Else
                Dim part As IPartControl = Nothing

                'below may we be simplified if the DragDockMultiPanel would implement a property holding the associated part
                If TypeOf panel Is DragDockMultiPanel Then
                    With DirectCast(panel, DragDockMultiPanel)
                        If .SelectedPanel IsNot Nothing Then
                            part = CType(.SelectedPanel.Content, IPartControl)
                        End If
                    End With
                Else
                    part = CType(panel.Content, IPartControl)
                End If

                Return part
            End If

        End Function

#End Region '"Panel event handlers"

#Region "Synchronise Layout"

        ''' <summary>
        ''' Public entry used by the position-changed event. It writes every panel's current
        ''' position and size into the parts' layouts.
        ''' </summary>
        Public Sub SynchroniseLayout(host As DragDockPanelHost)

            SavePanelsLayout(host)

        End Sub

        ''' <summary>
        ''' Saves the height and order of the panels.
        ''' Updates the Metadata.HasChanges property
        ''' </summary>
        ''' <param name="host"></param>
        ''' <remarks></remarks>
        Private Sub SavePanelsLayout(host As DragDockPanelHost)

            Dim p As DragDockPanel
            Dim part As IPartControl
            Dim row As Integer
            Dim column As Integer

            ' Inner panels of a multi panel are saved with the multi panel's row and column, so
            ' all parts in one multi panel get the same position.
            For Each item In host.Children
                If TypeOf item Is DragDockMultiPanel Then
                    Dim multiPanel = DirectCast(item, DragDockMultiPanel)

                    For Each panel As DragDockPanel In multiPanel.Panels
                        part = CType(panel.Content, IPartControl)

                        row = CType(multiPanel, DragDockPanel).Row
                        column = CType(multiPanel, DragDockPanel).Column

                        SavePanelLayout(panel, row, column, part)
                    Next

                ElseIf TypeOf item Is DragDockPanel Then
                    p = DirectCast(item, DragDockPanel)

                    part = CType(p.Content, IPartControl)

                    SavePanelLayout(p, p.Row, p.Column, part)
                End If
            Next

        End Sub

        ''' <summary>
        ''' VB's Or on Booleans does not short-circuit, so PanelLayoutToPart runs and updates the
        ''' layout even when HasChanges is already True. Once True, HasChanges stays True. For
        ''' example, True combined with an unchanged layout (False) remains True.
        ''' </summary>
        Private Sub SavePanelLayout(panel As DragDockPanel, row As Integer, column As Integer, partControl As IPartControl)
            'this updates the HasChanges property
            partControl.Metadata.HasChanges = partControl.Metadata.HasChanges Or PartHelperPublic.PanelLayoutToPart(panel, row, column, partControl.Metadata.Layout)
        End Sub

#End Region ' Synchronise Layout

#Region "Panel Processing"

#Region "Clear all panels"

        ''' <summary>
        ''' Runs no code on Unloaded. The panels are not torn down here, so on a later Loaded the
        ''' current host still exists and the panels are kept.
        ''' </summary>
        Private Sub DataSearchPartView_Unloaded(sender As Object, e As RoutedEventArgs) Handles Me.Unloaded
        End Sub

#End Region 'Clear all panels

#Region "Set new Layout from View"

#Region "Prepare updated user settings"

#End Region '"Prepare updated user settings"

#Region "Add search part to current layout"

#End Region '"Add search part to current layout"

#End Region

#End Region

#Region "Others"

#End Region '"Others"

    End Class

End Namespace
