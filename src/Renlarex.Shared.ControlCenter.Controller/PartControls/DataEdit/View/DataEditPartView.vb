Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.DataEdit.View

    ''' <summary>
    ''' The view of a data edit part, built in code: the list filter panel and search control on
    ''' top, the dock layout manager with the pages in the middle (DataPanel), the button bars at
    ''' the bottom, and a wait overlay above everything. The layout of the dock manager travels to
    ''' and from the view model as an XML string.
    ''' </summary>
    Partial Friend Class DataEditPartView
        Inherits UserControl

        Private ReadOnly _presenter As DataEditPartControl
        Private ReadOnly _manager As MyDockLayoutManager
        Private ReadOnly _dataPanel As Border
        Private ReadOnly _primaryButtonBar As PrimaryButtonBar
        Private ReadOnly _secondaryButtonBar As ButtonBar
        Private ReadOnly _listPartFilterPanel As ContentControl
        Private ReadOnly _searchControl As GridSearchControl
        Private ReadOnly _waitBorder As Border
        Private ReadOnly _waitControl As ContentControl
        Private _viewModel As DataEditPartViewModel

        Public Sub New(presenter As DataEditPartControl)
            _presenter = presenter

            _listPartFilterPanel = New ContentControl()
            _searchControl = New GridSearchControl() With {.Visibility = Visibility.Collapsed}
            Dim topPanel As New StackPanel()
            topPanel.Children.Add(_listPartFilterPanel)
            topPanel.Children.Add(_searchControl)
            DockPanel.SetDock(topPanel, Dock.Top)

            _primaryButtonBar = New PrimaryButtonBar()
            _secondaryButtonBar = New ButtonBar()
            Dim buttonPanel As New DockPanel()
            DockPanel.SetDock(_primaryButtonBar, Dock.Right)
            buttonPanel.Children.Add(_primaryButtonBar)
            buttonPanel.Children.Add(_secondaryButtonBar)
            DockPanel.SetDock(buttonPanel, Dock.Bottom)

            _manager = New MyDockLayoutManager()
            _dataPanel = New Border() With {.Child = _manager}

            Dim mainPanel As New DockPanel()
            mainPanel.Children.Add(topPanel)
            mainPanel.Children.Add(buttonPanel)
            mainPanel.Children.Add(_dataPanel)

            _waitBorder = New Border() With {.Visibility = Visibility.Collapsed, .Background = Brushes.Transparent}
            _waitControl = New ContentControl() With {.Visibility = Visibility.Collapsed,
                .HorizontalAlignment = HorizontalAlignment.Center, .VerticalAlignment = VerticalAlignment.Center}

            Dim root As New Grid()
            root.Children.Add(mainPanel)
            root.Children.Add(_waitBorder)
            root.Children.Add(_waitControl)
            Content = root

            AddHandler _primaryButtonBar.Click, AddressOf OnButtonBarClick
            AddHandler _secondaryButtonBar.Click, AddressOf OnButtonBarClick
            AddHandler _secondaryButtonBar.FunctionClick, AddressOf OnButtonBarFunctionClick
        End Sub

        Public ReadOnly Property Presenter As DataEditPartControl
            Get
                Return _presenter
            End Get
        End Property

        ''' <summary>
        ''' The view model is the DataContext of the view, so the dock manager and the button
        ''' handlers reach it through the tree; its layout events are served by this view.
        ''' </summary>
        Public Property ViewModel As DataEditPartViewModel
            Get
                Return _viewModel
            End Get
            Set(value As DataEditPartViewModel)
                If _viewModel IsNot Nothing Then
                    RemoveHandler _viewModel.LayoutStringFromDialogEvent, AddressOf OnLayoutStringFromDialog
                    RemoveHandler _viewModel.LayoutStringToDialogEvent, AddressOf OnLayoutStringToDialog
                    RemoveHandler _viewModel.LayoutStringToDialogAnimatedEvent, AddressOf OnLayoutStringToDialog
                End If
                _viewModel = value
                DataContext = value
                If _viewModel IsNot Nothing Then
                    AddHandler _viewModel.LayoutStringFromDialogEvent, AddressOf OnLayoutStringFromDialog
                    AddHandler _viewModel.LayoutStringToDialogEvent, AddressOf OnLayoutStringToDialog
                    AddHandler _viewModel.LayoutStringToDialogAnimatedEvent, AddressOf OnLayoutStringToDialog
                End If
            End Set
        End Property

        Public ReadOnly Property DataPanel As FrameworkElement
            Get
                Return _dataPanel
            End Get
        End Property

        Public ReadOnly Property PrimaryButtonBar As PrimaryButtonBar
            Get
                Return _primaryButtonBar
            End Get
        End Property

        Public ReadOnly Property ListPartFilterPanel As ContentControl
            Get
                Return _listPartFilterPanel
            End Get
        End Property

        Public ReadOnly Property SearchControl As Control
            Get
                Return _searchControl
            End Get
        End Property

        ''' <summary>
        ''' Called once the pages exist: shows the data panel and arranges both button bars.
        ''' </summary>
        Public Sub Initialize()
            _dataPanel.Visibility = Visibility.Visible
            ArrangeButton(True, True)
        End Sub

        ''' <summary>
        ''' A data edit part without a navigation list (a dependent child) has no use for the
        ''' layout's list panel, so it is taken out of the dock manager.
        ''' </summary>
        Public Sub RemoveListPanelFromDockLayoutManager()
            If _manager.LayoutRoot Is Nothing Then Return
            If ViewModel IsNot Nothing AndAlso ViewModel.NavigationPartControl IsNot Nothing Then Return
            For Each item In _manager.GetItems().Where(Function(i) i.Name = "ListPanel").ToList()
                Dim group = TryCast(item.Parent, LayoutGroup)
                If group IsNot Nothing Then group.Remove(item)
            Next
        End Sub

        ''' <summary>
        ''' Rebuilds the button bars from the part's function set: the secondary bar always, the
        ''' primary bar only when asked; refreshToo redraws them and updates their states.
        ''' </summary>
        Public Sub ArrangeButton(withPrimaryButtonBar As Boolean, refreshToo As Boolean)
            If _presenter.MyMetadata Is Nothing Then Return
            Dim functionSet = _presenter.MyMetadata.FunctionSet
            Dim keyValue As String
            If functionSet Is Nothing OrElse String.IsNullOrEmpty(functionSet.KeyValue) Then
                keyValue = _presenter.MyMetadata.KeyValue
            Else
                keyValue = functionSet.KeyValue
            End If

            _secondaryButtonBar.ViewModel.ParentViewModel = ViewModel
            PartHelper.ArrangeSecondaryButtons(_presenter.Host, keyValue, functionSet, SelectionState, _secondaryButtonBar)
            PartHelper.AddConfigItems(_presenter.Host, _secondaryButtonBar, keyValue, functionSet, PartHelper.ConfigItemsFunctionFlags.AddButtonDefinitionMenu)
            If withPrimaryButtonBar Then
                _primaryButtonBar.ViewModel.ParentViewModel = ViewModel
                PartHelper.ArrangePrimaryButtons(_presenter.Host, functionSet, SelectionState, _primaryButtonBar)
            End If

            _secondaryButtonBar.Refresh()
            If withPrimaryButtonBar Then _primaryButtonBar.Refresh()
            If refreshToo Then UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' A data edit part shows one record, so its buttons see a single selection.
        ''' </summary>
        Private ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
            Get
                Return ContextMenuManager.SelectionUnit.SingleSelection
            End Get
        End Property

        Public Sub UpdateButtonBar()
            If ViewModel Is Nothing Then Return
            _secondaryButtonBar.ParentSelectionState = SelectionState
            _primaryButtonBar.ParentSelectionState = SelectionState
            For Each barButton In _secondaryButtonBar.ViewModel.Buttons.Where(Function(b) b IsNot Nothing).ToList()
                _secondaryButtonBar.RefreshByModel(barButton)
            Next
            For Each barButton In _primaryButtonBar.ViewModel.Buttons.Where(Function(b) b IsNot Nothing).ToList()
                _primaryButtonBar.RefreshByModel(barButton)
            Next
        End Sub

        ''' <summary>
        ''' A function counts as enabled when a button of either bar carries its name and is
        ''' enabled; a function without a button is not enabled.
        ''' </summary>
        Public Function IsFunctionButtonEnabled(functionName As String) As Boolean
            Dim barButton = _primaryButtonBar.ViewModel.Buttons.Concat(_secondaryButtonBar.ViewModel.Buttons).
                FirstOrDefault(Function(b) b IsNot Nothing AndAlso String.Equals(b.Name, functionName, StringComparison.OrdinalIgnoreCase))
            Return barButton IsNot Nothing AndAlso barButton.IsEnabled
        End Function

        Public Sub ShowSearchControl()
            ShowSearchControl(If(_searchControl.Visibility = Visibility.Visible, Visibility.Collapsed, Visibility.Visible))
        End Sub

        Public Sub ShowSearchControl(newVisibility As Visibility)
            _searchControl.Visibility = newVisibility
            UpdateButtonBar()
        End Sub

        Public Sub ShowWaitGraphic()
            _waitBorder.Visibility = Visibility.Visible
            _waitControl.Visibility = Visibility.Visible
            _waitControl.Content = New WaitGraphic(False, _presenter.Host.AppInfo.IsTerminalServerClient, "")
        End Sub

        Public Sub RemoveWaitGraphic()
            _waitBorder.Visibility = Visibility.Collapsed
            _waitControl.Visibility = Visibility.Collapsed
            _waitControl.Content = Nothing
        End Sub

        ''' <summary>
        ''' Runs on the UI thread when the master record has been loaded again (reopen of a cached
        ''' dialog): the wait overlay goes and the buttons follow the new record.
        ''' </summary>
        Public Sub OnMasterAsyncLoadCompleted()
            RemoveWaitGraphic()
            UpdateButtonBar()
        End Sub

        ''' <summary>
        ''' Drops the cached menus of the button bar before the dialog is parked for reuse.
        ''' </summary>
        Public Sub ClearLazies()
            _secondaryButtonBar.ClearLazies()
        End Sub

        Private Sub OnButtonBarClick(buttonName As String)
            If ViewModel Is Nothing Then Return
            ViewModel.ExecuteMenuFunction(buttonName)
        End Sub

        Private Sub OnButtonBarFunctionClick(func As [Function], buttonName As String)
            If ViewModel Is Nothing Then Return
            ViewModel.ExecuteMenuFunction(func)
        End Sub

        Private Sub OnLayoutStringFromDialog(ByRef xml As String)
            Try
                Using stream As New MemoryStream()
                    _manager.SaveLayoutToStream(stream)
                    xml = Encoding.UTF8.GetString(stream.ToArray())
                End Using
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        Private Sub OnLayoutStringToDialog(xml As String)
            If String.IsNullOrEmpty(xml) Then Return
            Try
                Using stream As New MemoryStream(Encoding.UTF8.GetBytes(xml))
                    _manager.RestoreLayoutFromStream(stream)
                End Using
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

    End Class

End Namespace
