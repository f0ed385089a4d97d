' Shows the add-part dialog inside a lightbox, with a grouped and sorted list of available parts
' beside a preview of the selected part. Each selection change goes through
' ListBox_SelectionChanged into the view model and then to ShowSelectedPartPreview. For chart and
' list parts, that method loads the part on a BackgroundWorker and places the control built by
' PartFactory in PartPreviewContainer. For other parts it puts a static placeholder from
' PartImageSource there. _loadPartWorker holds the latest load so that stale results can be
' dropped, and _currentPart holds the live part that is released before the preview is cleared.
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.ComponentModel
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports System.Windows.Media

Namespace ControlCenter.Dialogs.AddPartDialog
Partial Friend Class AddPartDialogView
    Implements ILightboxContent

    Dim _viewModel As AddPartDialogViewModel
    Dim _partFactory As PartFactory
    ''' <summary>
    ''' Live part now in the preview, kept so that it can be released when the preview is cleared.
    ''' </summary>
    Dim _currentPart As IPartControl
    Dim _currentPartImage As UserControl
    Dim _partImageSource As PartImageSource
    Dim _host As IHost
    ''' <summary>
    ''' Worker of the most recent live load; completions from any other worker are ignored.
    ''' </summary>
    Dim _loadPartWorker As BackgroundWorker

    Public Sub New(host As IHost)
        ' The theme is applied before InitializeComponent, so its resources are in place when the
        ' XAML content is built.
        Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        InitializeComponent()
        _host = host
        _partFactory = New PartFactory(host)
        _partImageSource = New PartImageSource
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        ' Clearing the override ends any application-wide cursor still in effect when the dialog
        ' appears, and each element's own cursor applies again.
        Mouse.OverrideCursor = Nothing

        listBoxParts.Focus()
    End Sub

    Public Property Model As AddPartDialogViewModel
        Get
            Return _viewModel
        End Get
        Set(value As AddPartDialogViewModel)
            _viewModel = value
            Me.DataContext = _viewModel
            Me.PartNewColumn.DataContext = _viewModel
            Me.PartTarget.DataContext = _viewModel

            Dim defaultView = System.Windows.Data.CollectionViewSource.GetDefaultView(_viewModel.AvailablePartsList)

            If defaultView IsNot Nothing Then
                ' Grouping and sorting are added only when the shared default view has none, so
                ' assigning Model again does not stack duplicate descriptions.
                If defaultView.GroupDescriptions.Count = 0 Then
                    defaultView.GroupDescriptions.Add(New PropertyGroupDescription("GroupTitle"))
                End If

                If defaultView.SortDescriptions.Count = 0 Then
                    ' Sorting by GroupTitle first keeps each group's items together, and PartTitle
                    ' then orders items within a group; parts with an empty GroupTitle sort ahead
                    ' of every named group.
                    defaultView.SortDescriptions.Add(New SortDescription("GroupTitle", ListSortDirection.Ascending))
                    defaultView.SortDescriptions.Add(New SortDescription("PartTitle", ListSortDirection.Ascending))
                End If
            End If

            ' The PartTitle is configured in the SelectionChanged event of the listBoxParts
            ' which occurred before the assignement of the DataContext. To fill the PartTitle
            ' the SelectedIndex has to been set again.
            listBoxParts.SelectedIndex = 0
        End Set

    End Property

    Private Sub ListBox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim selectedItem = DirectCast(Me.listBoxParts.SelectedItem, PartInfoItem)
        ' The selection is pushed to the view model first, because the preview decision reads
        ' PartHasLivePreview and SelectedPartInfo from it.
        _viewModel.SelectedPartInfo = selectedItem

        ShowSelectedPartPreview()
    End Sub

    Private Sub ShowSelectedPartPreview()
        ' The old preview is cleared before the load so that the previous live part is released
        ' before a new one is requested.
        If _viewModel.PartHasLivePreview Then
            ClearPartPreview()
            LoadPart()
        Else
            ' Dropping the worker reference means a live load still running is ignored when it
            ' completes, so it cannot overwrite the static image.
            _loadPartWorker = Nothing
            ' With no selection, the current preview is left as it is.
            If _viewModel.SelectedPartInfo Is Nothing Then Return
            _currentPartImage = _partImageSource.FindImageByPartType(_viewModel.SelectedPartInfo.PartType)
            SetupPartImage()
        End If
    End Sub

    Private Sub LoadPart()
        Dim bw = New BackgroundWorker

        AddHandler bw.DoWork, AddressOf LoadPart_DoWork
        AddHandler bw.RunWorkerCompleted, AddressOf LoadPart_RunWorkerCompleted

        _loadPartWorker = bw
        bw.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. When the core is not initialized, Result stays Nothing and the
    ''' completion handler adds nothing to the preview.
    ''' </summary>
    Private Sub LoadPart_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim core = Renlarex.Shared.RealTimeData.Common.CoreFactory.GetCore()

        If core.IsInitialized Then
            ' The selected part is cast to DataContainer for its KeyValue, which together with the
            ' part type identifies what the core returns.
            e.Result = core.GetPart(DirectCast(_viewModel.SelectedPart, Renlarex.Core.Data.DataContainer).KeyValue, _viewModel.SelectedPart.Type, String.Empty, _host.AppInfo)
        End If
    End Sub

    Private Sub LoadPart_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' Results from a load that was started for an earlier selection are ignored.
        If sender IsNot _loadPartWorker Then
            Return
        End If

        ' Only ClientException and ServerException messages are shown, as an ErrorGraphic. Any
        ' other error leaves the preview empty, since it was cleared before the load started.
        If e.Error IsNot Nothing Then
            If TypeOf e.Error Is ClientException OrElse TypeOf e.Error Is ServerException Then
                Dim errorGraphic = New ErrorGraphic(e.Error.Message)
                PartPreviewContainer.Children.Add(errorGraphic)
            End If
            Return
        End If

        If e.Cancelled OrElse e.Result Is Nothing Then
            Return
        End If

        _currentPart = _partFactory.CreatePartControl(DirectCast(e.Result, Part), True)

        SetupPart()
    End Sub

    Private Sub SetupPartImage()
        If _currentPartImage Is Nothing Then
            Return
        End If

        ' Replaces whatever was shown before, including an earlier static image or error graphic.
        PartPreviewContainer.Children.Clear()
        PartPreviewContainer.Children.Add(_currentPartImage)
    End Sub

    Private Sub SetupPart()
        If _currentPart Is Nothing Then
            Return
        End If

        ' Adding border to the part.
        Dim partBorder As New System.Windows.Controls.Border
        ' The near-zero opacity keeps the border invisible, while its Background keeps it
        ' hit-testable. With ZIndex 99 above the part's 9, it takes the mouse input over the
        ' preview, so the part can be seen but not used.
        partBorder.Opacity = 0.001
        partBorder.Background = New SolidColorBrush(Colors.Black)
        partBorder.BorderThickness = New Thickness(1)
        partBorder.BorderBrush = New SolidColorBrush(Colors.Black)
        partBorder.HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch
        partBorder.VerticalAlignment = System.Windows.VerticalAlignment.Stretch
        partBorder.SetValue(System.Windows.Controls.Panel.ZIndexProperty, 99)

        PartPreviewContainer.Children.Add(partBorder)

        Dim partUserControl = DirectCast(_currentPart, UserControl)
        ' The part is kept out of tab navigation so that keyboard focus stays on the dialog's own
        ' controls.
        partUserControl.IsTabStop = False
        partUserControl.SetValue(System.Windows.Controls.Panel.ZIndexProperty, 9)

        PartPreviewContainer.Children.Add(partUserControl)

        ' Initialize and then Prepare run only after the control is in the container.
        _currentPart.Initialize()
        _currentPart.Prepare(True)
    End Sub

    Public Sub ClearPartPreview()
        ' There is nothing to clear when the container is empty.
        If Me.PartPreviewContainer.Children.Count <= 0 Then
            Return
        End If


        If _currentPart IsNot Nothing Then
            _currentPart.Release()
            ' The reference is cleared so that a later ClearPartPreview cannot release the same
            ' part twice.
            _currentPart = Nothing
        End If

        Me.PartPreviewContainer.Children.Clear()
    End Sub

    Public Sub Close()
        RaiseEvent CloseLightboxEvent(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Key events are marked handled on their tunnelling route so that the previewed part never
    ''' receives key presses; the focus handlers below do the same for focus changes.
    ''' </summary>
    Private Sub PartPreviewContainer_PreviewKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
        e.Handled = True
    End Sub

    Private Sub PartPreviewContainer_PreviewKeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        e.Handled = True
    End Sub

    Private Sub PartPreviewContainer_PreviewGotKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        e.Handled = True
    End Sub

    Private Sub PartPreviewContainer_PreviewLostKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        e.Handled = True
    End Sub

    Private Sub ListBoxItem_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' A double-clicked item invokes the Add button through its automation peer, which raises
        ' its Click as a real press would, so double-click and the button take the same path.
        Dim peer As System.Windows.Automation.Peers.ButtonAutomationPeer = _
            New System.Windows.Automation.Peers.ButtonAutomationPeer(Me.AddPartButton)
        Dim invokeProvider As System.Windows.Automation.Provider.IInvokeProvider = _
            DirectCast(peer.GetPattern(System.Windows.Automation.Peers.PatternInterface.Invoke), System.Windows.Automation.Provider.IInvokeProvider)
        invokeProvider.Invoke()
    End Sub

    Private Sub OnPreventDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Marking the event handled stops handlers further along its route from acting on it.
        e.Handled = True
    End Sub

    Public ReadOnly Property Content As System.Windows.UIElement Implements ILightboxContent.Content
        Get
            ' The view itself serves as the lightbox content.
            Return Me
        End Get
    End Property

    Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent
    Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

    Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
        ' No state is checked, so the dialog can always be closed.
        Return True
    End Function

End Class
End Namespace
