' Builds and runs a master/detail screen out of drag-dock panels, one panel per part control held
' by the view model, and turns the host's panel events into calls on those parts and on the
' presenter. On the first Loaded event CreatePanels fills a new MasterDetail host in batch mode:
' the master panel comes first, then detail panels grouped by their saved row and column, and a
' saved maximized state is applied only once the batch has ended. When a part finishes its
' asynchronous load, its panel title is refreshed; for the master, the presenter is told to update
' the details. Later, SynchroniseLayout writes each panel's position and size back into the part's
' layout metadata.
Imports System.Windows
Imports System.Windows.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.MasterDetail
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.Wpf.DragDock


Namespace PartControls.MasterDetail.View

    Public Class MasterDetailPartView
        Private ReadOnly _presenter As MasterDetailPartControl
        ''' <summary>
        ''' Guards CreatePanels, because WPF can raise Loaded again each time the control re-enters
        ''' the visual tree, and building a second host would duplicate every panel.
        ''' </summary>
        Private _loadedExected As Boolean

        Public Sub New(presenter As MasterDetailPartControl)
            ' The theme is applied before InitializeComponent so its resources are already on the
            ' control when the markup is loaded and its resource references are resolved.
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            Me.InitializeComponent()
            If presenter Is Nothing Then
                Throw New ArgumentNullException("presenter")
            End If
            _presenter = presenter
        End Sub


        ''' <summary>
        ''' Backed directly by DataContext; returns Nothing when no context is set, and DirectCast
        ''' throws if the context is some other type.
        ''' </summary>
        Public Property ViewModel() As MasterDetailPartViewModel
            Get
                Return DirectCast(Me.DataContext, MasterDetailPartViewModel)
            End Get
            Set(value As MasterDetailPartViewModel)
                Me.DataContext = value
            End Set
        End Property

#Region "EventHandling"

        Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
            If _loadedExected Then
                Return
            End If
            _loadedExected = True
            Me.CreatePanels()
        End Sub

        Private Sub UserControl_Unloaded(sender As Object, e As RoutedEventArgs)
        End Sub

#End Region

#Region "Panel Management"
        ''' <summary>
        ''' Order matters: the master is built first, so the presenter can update the details before
        ''' they are added, and the host leaves batch mode and is sized only after every panel
        ''' exists. Any exception is logged here and not rethrown.
        ''' </summary>
        Private Sub CreatePanels()
            Try
                TabHost.IsBatch = True

                Dim host As DragDockPanelHost
                Dim maximizedPanel As DragDockPanel = Nothing

                ' A new host is added to the tab host, and TabHost.CurrentHost is then used as the
                ' container searched by the other panel methods.
                host = TabHost.AddHost
                host.Mode = HostMode.MasterDetail
                host.IsBatch = True
                host.IsAnimated = False
                AddHandler host.OnHostChange, AddressOf _dragDockPanelHost_OnHostChange

                Me.CreateMasterPanel(host, maximizedPanel)
                Me.CreateDetailPanels(host, maximizedPanel)
                Me.ActivateDetailPartsWithoutMaster()
                host.IsBatch = False
                host.IsAnimated = False
                host.UpdateSizeChanged(0)

                ' Setting the flag to False and back to True makes the host see two HasScrollBar
                ' changes after batch mode ends, instead of none.
                If host.HasScrollBar = True Then
                    host.HasScrollBar = False
                    host.HasScrollBar = True
                End If

                'AP: 10038 Workaround, maximized panel is lost
                If maximizedPanel IsNot Nothing Then
                    maximizedPanel.Maximize()
                    maximizedPanel = Nothing
                End If

                Me.TabHost.IsBatch = False

                Me.TabHost.CurrentHost.Visibility = Visibility.Visible

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Builds an unattached panel for a part from its layout metadata. The saved column and
        ''' width are used only when the matching flags are set; otherwise 0 is used. Example:
        ''' ColumnIndex 2 and Width 300 with both flags False give column 0 and width 0, while row
        ''' and height always come from the layout.
        ''' </summary>
        Private Function CreatePanel(host As DragDockPanelHost, part As IPartControl, useColumnNb As Boolean, useWidth As Boolean) As DragDockPanel
            Dim panel As New DragDockPanel(Guid.NewGuid)
            With panel
                .Content = part
                .Column = If(useColumnNb, part.Metadata.Layout.ColumnIndex, 0)
                .UseColumnNb = useColumnNb
                .Row = part.Metadata.Layout.RowIndex
                .IsMinimized = (part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Minimized)
                .SizeSetting = MasterDetailPartView.GetHeightSettings(part)
                .SetSize(If(useWidth, part.Metadata.Layout.Width, 0), part.Metadata.Layout.Height, host)
                .UseWidth = useWidth
            End With
            Return panel
        End Function

        ''' <summary>
        ''' One-way bindings keep the panel's title, icon and overlay icon in step with the part's
        ''' own properties, so later changes to the part show up on the panel without more code.
        ''' </summary>
        Private Sub CreatePanelBindings(part As IPartControl, panel As DragDockPanel)
            Dim partTitelBinding As New Binding With {.Source = part, .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath("Title")}
            Dim partIconBinding As New Binding With {.Source = part, .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath("PartIcon")}
            Dim partOverlayIconBinding As New Binding With {.Source = part, .UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath("PartIconOverlay")}
            With panel
                .SetBinding(DragDockPanel.TitleProperty, partTitelBinding)
                .SetBinding(DragDockPanel.IconProperty, partIconBinding)
                .SetBinding(DragDockPanel.OverlayIconProperty, partOverlayIconBinding)
                .SizeSetting = MasterDetailPartView.GetHeightSettings(part)
            End With
        End Sub

        ''' <summary>
        ''' The master panel never uses a saved column or width. After it is added to the host, it
        ''' is sized again with width 0 and its saved height, and it is flagged IsMaster so the
        ''' title and detail-part logic can skip it.
        ''' </summary>
        Private Sub CreateMasterPanel(host As DragDockPanelHost, ByRef maximizedPanel As DragDockPanel)
            If (host Is Nothing) Then Return

            If (ViewModel.HasMaster) Then
                Dim masterPanel = Me.CreatePanel(host, ViewModel.Master, False, False)
                Me.CreatePanelBindings(ViewModel.Master, masterPanel)
                masterPanel.IsMaster = True
                host.AddPanel(masterPanel)
                masterPanel.SetSize(0, ViewModel.Master.Metadata.Layout.Height, host)

                Me.RestorePanelState(ViewModel.Master, masterPanel, maximizedPanel)
                Me.AddHandlerAsyncLoadCompleted(ViewModel.Master)
                ' Asks the presenter to refresh the details once the master exists. This runs
                ' before CreateDetailPanels adds their panels.
                Me._presenter.UpdateAllDetailParts()
            End If
        End Sub
        ''' <summary>
        ''' A single detail gets a plain panel without saved column or width. With several details,
        ''' parts are grouped by RowIndex and then ColumnIndex, and parts that share both indexes
        ''' are stacked in one DragDockMultiPanel. Example: A(0,0), B(0,1), C(0,1) and D(1,0) give A
        ''' and D their own panels, and B and C one multi-panel whose frame is built from B. Rows,
        ''' and columns within a row, are added in ascending index order.
        ''' </summary>
        Private Sub CreateDetailPanels(host As DragDockPanelHost, ByRef maximizedPanel As DragDockPanel)
            If Not (host Is Nothing) Then

                If Me.ViewModel Is Nothing Then Return

                If Me.ViewModel.Details Is Nothing Then Return

                If Me.ViewModel.Details.Count = 1 Then
                    'Wenn es genau ein Detailpart gibt, nur ein einfaches DragDockPanel zu erzeugen.
                    Dim part As IPartControl = Me.ViewModel.Details.First
                    If part IsNot Nothing Then
                        Me.CreateDetailPanel(host, maximizedPanel, part, Nothing, False, False)
                    End If
                ElseIf Me.ViewModel.Details.Count > 1 Then

                    'Wenn es mehr als einen Detailpart gibt, dann kann es vorkommen, dass mehere Parts den gleichen Ort haben.
                    'An diesem Ort kann man diese nur als Stack darstellen.
                    Dim partsPerLocation As New Dictionary(Of Integer, PartsPerColumn)
                    Dim partsPerColumn As PartsPerColumn = Nothing 'In einer Spalte (for each row)

                    For Each part In Me.ViewModel.Details
                        Dim rowIndex = part.Metadata.Layout.RowIndex
                        Dim foundRow = False
                        ' A fresh column map is started only for a row index not seen before.
                        ' Later parts in an already grouped row are skipped, so the inner scan
                        ' runs once per distinct row.
                        If Not partsPerLocation.ContainsKey(rowIndex) Then
                            partsPerColumn = New PartsPerColumn
                        Else
                            foundRow = True
                        End If

                        If Not foundRow Then
                            ' Collects every detail in this row, including the current part, into
                            ' per-column lists, keeping the view model's order inside each list.
                            For Each partInRow In Me.ViewModel.Details
                                If partInRow.Metadata.Layout.RowIndex = rowIndex Then
                                    Dim columnIndex = partInRow.Metadata.Layout.ColumnIndex
                                    If Not partsPerColumn.ContainsKey(columnIndex) Then
                                        partsPerColumn.Add(columnIndex, New List(Of IPartControl))
                                    End If
                                    partsPerColumn(columnIndex).Add(partInRow)
                                End If
                            Next
                            partsPerLocation.Add(rowIndex, partsPerColumn)
                        End If
                    Next

                    'Nachdem die Parts auf Ihre Locations verteilt worden sind:
                    'Erzeugen der Panels für die entsprechenden Parts
                    For Each kvpk In partsPerLocation.OrderBy(Function(p) p.Key)

                        partsPerColumn = kvpk.Value

                        ' Always True in this loop, so detail panels in a multi-detail layout
                        ' always take their saved width.
                        Dim useWidth = True

                        For Each kvpc In partsPerColumn.OrderBy(Function(p) p.Key)
                            Dim partsAtSameLocation As List(Of IPartControl) = kvpc.Value

                            If partsAtSameLocation.Count = 1 Then
                                Dim part = partsAtSameLocation.First
                                Me.CreateDetailPanel(host, maximizedPanel, part, Nothing, useWidth, True)
                            Else


                                'Wenn mehr als ein Part hinzugefügt werden soll, dann wird abhängig
                                'von den Parts ein DragDockPanel oder ein AutoArrangeMultiPanel erzeugt.
                                Dim panel = Me.CreatePanel(host, partsAtSameLocation.First, True, useWidth)
                                Dim detailContainer As New DragDockMultiPanel(panel, host)
                                host.AddPanel(detailContainer)
                                For Each part In partsAtSameLocation
                                    If part IsNot Nothing Then
                                        Me.CreateDetailPanel(host, maximizedPanel, part, detailContainer, useWidth, True)
                                    End If
                                Next
                            End If

                        Next

                    Next

                End If
            End If
        End Sub
        ''' <summary>
        ''' Shared by the single and grouped cases. When detailContainer is given, the new panel
        ''' goes into that multi-panel rather than directly onto the host. Saved state and the
        ''' load-completed handler are then attached for the part.
        ''' </summary>
        Private Sub CreateDetailPanel(host As DragDockPanelHost, ByRef maximizedPanel As DragDockPanel, part As IPartControl, detailContainer As DragDockMultiPanel, useWidth As Boolean, useColumnNb As Boolean)
            Dim panel = Me.CreatePanel(host, part, useColumnNb, useWidth)
            Me.CreatePanelBindings(part, panel)
            panel.Page = 1
            If detailContainer IsNot Nothing Then
                host.AddPanel2MultiPanel(detailContainer, panel)
            Else
                host.AddPanel(panel)
            End If

            Me.RestorePanelState(part, panel, maximizedPanel)
            Me.AddHandlerAsyncLoadCompleted(part)
        End Sub
        Private Sub AddHandlerAsyncLoadCompleted(part As IPartControl)
            AddHandler part.AsyncLoadCompleted, AddressOf Part_AsyncLoadCompleted
        End Sub
        ''' <summary>
        ''' Only a load that completed without cancellation or error changes anything. A detail gets
        ''' its title rebuilt, while the master clears the presenter's drilldown parameters and
        ''' makes it refresh all details. Parts with no panel in the current host are ignored.
        ''' </summary>
        Private Sub Part_AsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)
            Dim part As IPartControl = DirectCast(sender, IPartControl)
            Dim panel As DragDockPanel = Nothing

            TraceLog.Logger.LogVerbose("Part_AsyncLoadCompleted | Part.Name = " & If(part IsNot Nothing AndAlso part.Metadata IsNot Nothing, part.Metadata.Name, "-- Metadata = null --") & " | e.IsCancelled = " & e.IsCanceled & " | e.IsError = " & e.IsError)

            If Not e.IsCanceled AndAlso Not e.IsError Then
                FindPanelByPart(part, panel)
                If panel Is Nothing Then Return
                If Not panel.IsMaster Then
                    SetDetailPanelTitel(panel)
                Else
                    _presenter.MasterDrilldownParams = Nothing
                    Me._presenter.UpdateAllDetailParts()
                End If
            End If

        End Sub
        ''' <summary>
        ''' With a bound title, the prefix goes into the part's TitleAddon and the binding target is
        ''' refreshed. Without a binding, the full text is written directly. Only standalone,
        ''' non-master, dependent details get the prefix. Example: details "Region 5" and title
        ''' "Sales" give "Region 5 - Sales", while inner panels of a multi-panel show just "Sales".
        ''' </summary>
        Private Sub SetDetailPanelTitel(panel As DragDockPanel)
            Dim part As IPartControl = DirectCast(panel.Content, IPartControl)
            If panel.GetBindingExpression(DragDockPanel.TitleProperty) Is Nothing Then
                If Not panel.IsInMultiPanel And Not panel.IsMaster And Not part.IsIndependentDetail Then
                    panel.SetValue(DragDockPanel.TitleProperty, Me.GetTitleDetails(part.HasMasterSelectedData, part.Metadata.Drilldown) & " - " & part.Title)
                Else
                    panel.SetValue(DragDockPanel.TitleProperty, part.Title)
                End If
            Else
                If Not panel.IsInMultiPanel And Not panel.IsMaster And Not part.IsIndependentDetail Then
                    part.TitleAddon = Me.GetTitleDetails(part.HasMasterSelectedData, part.Metadata.Drilldown) & " - "
                End If
                panel.GetBindingExpression(DragDockPanel.TitleProperty).UpdateTarget()
            End If
        End Sub
        ''' <summary>
        ''' A multi-panel's title comes from the presenter's current master selection and drilldown,
        ''' not from any one inner part.
        ''' </summary>
        Private Sub SetMultiPanelTitel(dragDockMultiPanel As DragDockMultiPanel)
            If dragDockMultiPanel IsNot Nothing Then
                dragDockMultiPanel.SetValue(DragDockPanel.TitleProperty, Me.GetTitleDetails(_presenter.HasMasterSelectedData, _presenter.MasterDrilldownParams))
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the titles of all non-master multi-panels on the current host; plain panels
        ''' are left alone.
        ''' </summary>
        Public Sub UpdateMultiPanelTitle()
            If (ViewModel.Details.Count > 0) Then
                For Each tmpCont In Me.TabHost.CurrentHost.Children

                    If TypeOf tmpCont Is DragDockMultiPanel Then
                        Dim dragDockMultiPanel = TryCast(tmpCont, DragDockMultiPanel)
                        If Not dragDockMultiPanel.IsMaster Then
                            SetMultiPanelTitel(dragDockMultiPanel)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns the KeyValue of every part in the order of the host's children, and a
        ''' multi-panel adds its inner parts in their own order. The list shows the arranged order
        ''' of the panels.
        ''' </summary>
        Public Function BuildArrangedPanelFullnameList() As List(Of String)
            Dim result As New List(Of String)
            For Each tmpCont In Me.TabHost.CurrentHost.Children
                If TypeOf tmpCont Is DragDockMultiPanel Then
                    Dim dragDockMultiPanel = TryCast(tmpCont, DragDockMultiPanel)
                    For Each dockPanel In dragDockMultiPanel.Panels
                        Dim part As IPartControl = DirectCast(dockPanel.Content, IPartControl)
                        result.Add(part.Metadata.KeyValue)
                    Next
                ElseIf TypeOf tmpCont Is DragDockPanel Then
                    ' AP: 18251: Arrangieren Singlepart, wird nicht gespeichert
                    Dim dockPanel = TryCast(tmpCont, DragDockPanel)
                    Dim part As IPartControl = DirectCast(dockPanel.Content, IPartControl)
                    result.Add(part.Metadata.KeyValue)
                End If
            Next
            Return result

        End Function

        ''' <summary>
        ''' Searches the current host's plain panels and the inner panels of its multi-panels for
        ''' the one whose content equals the part. The loop does not stop at the first match, so the
        ''' last match wins. The part must not be Nothing, because Equals is called on it.
        ''' </summary>
        Private Sub FindPanelByPart(part As IPartControl, ByRef panel As DragDockPanel, Optional ByRef dragDockMultiPanel As DragDockMultiPanel = Nothing)
            panel = Nothing
            dragDockMultiPanel = Nothing
            For Each tmpCont In Me.TabHost.CurrentHost.Children

                If TypeOf tmpCont Is DragDockMultiPanel Then
                    dragDockMultiPanel = DirectCast(tmpCont, DragDockMultiPanel)
                    For Each dockPanel In DirectCast(tmpCont, DragDockMultiPanel).Panels
                        If part.Equals(DirectCast(dockPanel.Content, IPartControl)) Then
                            panel = dockPanel
                        End If
                    Next
                ElseIf TypeOf tmpCont Is DragDockPanel Then
                    Dim dockPanel = DirectCast(tmpCont, DragDockPanel)
                    If part.Equals(DirectCast(dockPanel.Content, IPartControl)) Then
                        panel = dockPanel
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Applies a saved minimized state at once. A maximized panel is only returned through
        ''' maximizedPanel, for CreatePanels to maximize later. The restore height is copied in
        ''' every case, so un-minimizing gets its saved height back.
        ''' </summary>
        Private Sub RestorePanelState(part As IPartControl, panel As DragDockPanel, ByRef maximizedPanel As DragDockPanel)
            If (part Is Nothing) Then Return

            If (panel Is Nothing) Then Return

            If (part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Minimized) Then
                panel.Minimize()
                panel.IsMinimized = True
            ElseIf (part.Metadata.Layout.State = RealTimeData.Common.Enumerations.WindowState.Maximized) Then
                maximizedPanel = panel
            End If

            panel.HeightToRestoreFromMinimizedState = part.Metadata.Layout.RestoreHeight
        End Sub
        ''' <summary>
        ''' Without a master there is no selection to reveal details, so every plain panel is
        ''' unhidden; multi-panels keep their current state. The loop casts each child to
        ''' DragDockPanel, so the host must hold only such panels.
        ''' </summary>
        Friend Sub ActivateDetailPartsWithoutMaster()
            If (Not ViewModel.HasMaster) Then
                For Each panel As DragDockPanel In TabHost.CurrentHost.Children
                    If (Not TypeOf panel Is DragDockMultiPanel) Then
                        panel.IsHidden = False
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Plain detail panels are always listed, even when hidden. Inner panels of a multi-panel
        ''' are listed only while they are not hidden. Master panels are skipped in both cases.
        ''' </summary>
        Friend Function GetActiveDetailParts() As List(Of IPartControl)
            Dim parts As New List(Of IPartControl)
            For Each panel As DragDockPanel In TabHost.CurrentHost.Children
                If panel.IsMaster Then Continue For

                If TypeOf panel Is DragDockMultiPanel Then
                    For Each subPanel In DirectCast(panel, DragDockMultiPanel).Panels
                        If Not subPanel.IsHidden Then
                            parts.Add(DirectCast(subPanel.Content, IPartControl))
                        End If
                    Next
                Else
                    parts.Add(DirectCast(panel.Content, IPartControl))
                End If
            Next
            Return parts
        End Function


#End Region

#Region "Panels port the view"
        ''' <summary>
        ''' The minimum height is at least 100. The default height is the saved layout height when
        ''' it exceeds that minimum, otherwise 200, and it is doubled from the minimum if 200 is
        ''' still smaller. Examples: min 50, height 80 gives min 100, default 200; min 250, height
        ''' 180 gives min 250, default 500; min 120, height 300 gives default 300. The minimum width
        ''' is fixed at 145.
        ''' </summary>
        Public Shared Function GetHeightSettings(part As IPartControl) As SizeSettingValues
            Dim result As New SizeSettingValues()
            Dim minHeight As Double = 100
            Dim maxHeight As Double = 200
            If part.Metadata.MinimumHeight > minHeight Then
                minHeight = part.Metadata.MinimumHeight
            End If
            If part.Metadata.Layout IsNot Nothing AndAlso part.Metadata.Layout.Height > minHeight Then
                maxHeight = part.Metadata.Layout.Height
            End If
            If maxHeight < minHeight Then
                maxHeight = minHeight * 2
            End If
            result.DefaultHeight = maxHeight
            result.MinSize = New Size(145, minHeight)
            Return result
        End Function

        ''' <summary>
        ''' Routes host events to part-level handlers. For the Can* and HasSelectionDialog queries,
        ''' e.Result is passed ByRef, so Visual Basic writes the handler's value back to the event
        ''' args after the call, and the host reads its answer from there. UnloadDetailControll is
        ''' deliberately ignored.
        ''' </summary>
        Private Sub _dragDockPanelHost_OnHostChange(sender As Object, e As HostEventArgs)
            Dim dragDockPanelHost As DragDockPanelHost = DirectCast(sender, DragDockPanelHost)
            Select Case e.Typ
                Case EventTyp.UnloadDetailControll

                Case EventTyp.SyncMasterDetailLayoutHost
                    Me.SynchroniseLayout(dragDockPanelHost)
                Case EventTyp.Properies
                    Me.HandlePanelProperties(e.Panel)
                Case EventTyp.Refresh
                    Me.HandlePanelRefresh(e.Panel)
                Case EventTyp.SwitchView
                    Me.HandlePanelSwitchView(e.Panel)
                Case EventTyp.CanSwitchView
                    Me.HandlePanelCanSwitchView(e.Panel, e.Result)
                Case EventTyp.CanMinimize
                    Me.HandlePanelCanMinimize(e.Panel, e.Result)

                Case EventTyp.CanMaximize
                    Me.HandlePanelCanMaximize(e.Panel, e.Result)
                Case EventTyp.CanClose
                    Me.HandlePanelCanClose(e.Panel, e.Result)
                Case EventTyp.CanEditProperties
                    Me.HandlePanelCanEditProperties(e.Panel, e.Result)
                Case EventTyp.HasSelectionDialog
                    Me.HandlePanelHasSelectionDialog(e.Panel, e.Result)

                Case EventTyp.ShowAllPanels
                    If TypeOf e.Panel Is DragDockMultiPanel Then
                        'Wenn verlinkte detailparts zu Master angezeigt werden, hat der Fall zwei Panels als Detailparts mit MasterSelection
                        'Verlinken Charts, die man als MultiPanel Zusammenstellen kann
                    Else
                        Me.SetDetailPanelTitel(e.Panel)
                        Me.UpdateMultiPanelTitle()
                        ' Removing before adding keeps at most one subscription per panel, because
                        ' RemoveHandler on a delegate that was never added does nothing.
                        ' PanelUnHiden ends the subscription.
                        RemoveHandler e.Panel.HiddenChanged, AddressOf OnPanelBecameVisible
                        AddHandler e.Panel.HiddenChanged, AddressOf OnPanelBecameVisible
                    End If

                Case EventTyp.SetCurrentPanelTitle
                    Me.SetDetailPanelTitel(e.Panel)

                Case EventTyp.PanelUnHiden
                    RemoveHandler e.Panel.HiddenChanged, AddressOf OnPanelBecameVisible

                Case EventTyp.PreViewList
                    If Me._presenter IsNot Nothing Then
                        _presenter.ShowSelectionDialog()
                    End If

            End Select
        End Sub
        ''' <summary>
        ''' Reacts only when a panel becomes visible, and then passes its part to the presenter.
        ''' </summary>
        Private Sub OnPanelBecameVisible(sender As DragDockPanel, e As HiddenEventArgs)
            If Not e.IsHidden Then
                Dim detailPart As IPartControl = DirectCast(sender.Content, IPartControl)
                If detailPart IsNot Nothing Then
                    Me._presenter.DetailPanelBecameVisible(detailPart)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns an empty string when the presenter has no TitleDetails template. Without a
        ''' master selection it returns the NoDataSelected resource text. Otherwise it gives the
        ''' template and the drilldown to the presenter's ReplaceDrilldownParameters and returns
        ''' that result.
        ''' </summary>
        Private Function GetTitleDetails(hasMasterSelectedData As Boolean, drilldown As RealTimeData.Common.DrilldownParameter) As String
            If Me._presenter Is Nothing OrElse Me._presenter.MyMetadata Is Nothing OrElse String.IsNullOrEmpty(Me._presenter.MyMetadata.TitleDetails) Then
                Return String.Empty
            End If
            Dim titleAddOn = String.Empty
            If Not hasMasterSelectedData Then
                titleAddOn = My.Resources.Resources.NoDataSelected
            Else
                titleAddOn = Me._presenter.ReplaceDrilldownParameters(Me._presenter.MyMetadata.TitleDetails, drilldown)
            End If
            Return titleAddOn
        End Function

#End Region

#Region "Synchronise"

        ''' <summary>
        ''' Each handler resolves the part through GetPartControl, so for a multi-panel the action
        ''' goes to the part of its selected inner panel. Exceptions are logged and not passed on to
        ''' the host.
        ''' </summary>
        Private Sub HandlePanelProperties(panel As DragDockPanel)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    part.OpenProperties()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub HandlePanelRefresh(panel As DragDockPanel)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    part.Update(True)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' The view is switched first, and then the part is updated with the same argument used by
        ''' the refresh command, so its data is redrawn in the new view.
        ''' </summary>
        Private Sub HandlePanelSwitchView(panel As DragDockPanel)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    part.SwitchView()
                    part.Update(True)
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' When no part is found, result is left unchanged, so whatever default the host put in
        ''' e.Result still applies; the same holds for the other Can* handlers.
        ''' </summary>
        Private Sub HandlePanelCanSwitchView(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    result = part.CanSwitchView
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub HandlePanelCanMinimize(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    result = part.CanMinimizePanel
                End If
            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub

        Private Sub HandlePanelCanMaximize(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    result = part.CanMaximizePanel
                End If
            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub

        Private Sub HandlePanelCanClose(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    result = part.CanClosePart
                End If
            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub

        Private Sub HandlePanelCanEditProperties(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing Then
                    result = part.CanEditProperties
                End If
            Catch ex As Exception
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' The answer depends only on whether the presenter's metadata defines a SelectionPart. The
        ''' part only has to exist.
        ''' </summary>
        Private Sub HandlePanelHasSelectionDialog(panel As DragDockPanel, ByRef result As Object)
            Try
                Dim part = Me.GetPartControl(panel)
                If part IsNot Nothing AndAlso Me._presenter IsNot Nothing AndAlso Me._presenter.MyMetadata IsNot Nothing Then
                    result = Not Me._presenter.MyMetadata.SelectionPart Is Nothing
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Returns the content of a plain panel, or of a multi-panel's selected inner panel. A
        ''' multi-panel with no selection gives Nothing, and the handlers then do nothing.
        ''' </summary>
        Private Function GetPartControl(panel As DragDockPanel) As IPartControl
            If (panel Is Nothing) Then Return Nothing

            Dim result As IPartControl = Nothing

            If TypeOf panel Is DragDockMultiPanel Then
                Dim multiPanel = DirectCast(panel, DragDockMultiPanel)
                If (multiPanel.SelectedPanel IsNot Nothing) Then
                    result = DirectCast(multiPanel.SelectedPanel.Content, IPartControl)
                End If
            Else
                result = DirectCast(panel.Content, IPartControl)
            End If

            Return result

        End Function

        Public Sub SynchroniseLayout(host As DragDockPanelHost)
            Me.SavePanelsLayout(host)
        End Sub
        ''' <summary>
        ''' Inner panels of a multi-panel are saved with the container's row and column, because
        ''' they all share one location. Plain panels use their own row and column.
        ''' </summary>
        Private Sub SavePanelsLayout(host As DragDockPanelHost)
            Dim rowIndex As Integer
            Dim columnIndex As Integer
            For Each tmpCont In host.Children
                If TypeOf tmpCont Is DragDockMultiPanel Then
                    Dim panelContainer = TryCast(tmpCont, DragDockMultiPanel)

                    For Each dockPanel In panelContainer.Panels
                        Dim part As IPartControl = DirectCast(dockPanel.Content, IPartControl)
                        rowIndex = panelContainer.Row
                        columnIndex = panelContainer.Column

                        Me.SavePanelLayout(dockPanel, rowIndex, columnIndex, part)
                    Next
                ElseIf TypeOf tmpCont Is DragDockPanel Then
                    Dim dockPanel = TryCast(tmpCont, DragDockPanel)
                    Dim part As IPartControl = DirectCast(dockPanel.Content, IPartControl)
                    Me.SavePanelLayout(dockPanel, dockPanel.Row, dockPanel.Column, part)
                End If
            Next

        End Sub
        Private Sub SavePanelLayout(panel As DragDockPanel, row As Integer, column As Integer, partControl As IPartControl)
            ' The result of PanelLayoutToPart is combined with Or, so a HasChanges flag that is
            ' already True is never reset here.
            partControl.Metadata.HasChanges = partControl.Metadata.HasChanges Or PartHelperPublic.PanelLayoutToPart(panel, row, column, partControl.Metadata.Layout)
        End Sub
#End Region

    End Class
End Namespace
