' Hosts the button bar control. It lays out the view model's buttons as WPF buttons, moves those
' that do not fit into a popup behind an overflow button, and reports clicks by button name
' through the Click event. Callers fill the bar with Clear and AddButton and then call Refresh,
' which rebuilds every control; any size change rebuilds them again. Setting ParentHasData or
' ParentSelectionState only updates the enabled state, content, tooltip and visibility of existing
' controls, which are matched to model buttons through the index stored in each control's Tag.
Imports System.Linq
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows

Namespace [Shared].Controls.ButtonBar
Partial Class ButtonBar

#Region "Constructors"
    Public Sub New()
        Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        InitializeComponent()

        ' The view model lives in RootNode's DataContext, so the ViewModel property below reads
        ' and writes it there rather than in a field.
        ViewModel = New ButtonBarViewModel
    End Sub
#End Region

#Region "Properties"
    Public Property ViewModel As ButtonBarViewModel
        Get
            Return RootNode.DataContext
        End Get
        Set(ByVal value As ButtonBarViewModel)
            RootNode.DataContext = value
        End Set
    End Property
#End Region

#Region "Events"
    Public Event Click(ByVal buttonName As String)
#End Region

#Region "Notifications"
    Public Property ParentHasData As Boolean
        Get
            Return ViewModel.ParentHasData
        End Get
        Set(value As Boolean)
            ' The change check must run before the new value is stored, because it compares
            ' against the stored value; swapping these two lines would always report no change. No
            ' refresh happens when the value is unchanged or the bar has no buttons.
            Dim hasChanged As Boolean = ViewModel.DataStateHasChanged(value)
            ViewModel.ParentHasData = value
            If hasChanged Then
                RefreshByModel()
            End If
        End Set
    End Property

    Public Property ParentSelectionState As ContextMenuManager.SelectionUnit
        Get
            Return ViewModel.ParentSelectionState
        End Get
        Set(value As ContextMenuManager.SelectionUnit)
            ' Same order as for ParentHasData: compare first, then store, then refresh the
            ' existing controls without rebuilding the layout.
            Dim hasChanged As Boolean = ViewModel.SelectionHasChanged(value)
            ViewModel.ParentSelectionState = value
            If hasChanged Then
                RefreshByModel()
            End If
        End Set
    End Property
#End Region


#Region "Functions"
    ''' <summary>
    ''' Rebuilds all controls from the view model. AddButton and Clear alone change only the model,
    ''' so a call to this must follow them.
    ''' </summary>
    Public Sub Refresh()
        ArrangeButtons(AddressOf Button_Click)
    End Sub

    Public Sub Clear()
        ViewModel.Clear()
    End Sub
    Public Sub AddButton(ByVal button As Button)
        ViewModel.AddButton(button)
    End Sub

    ''' <summary>
    ''' Clears both panels and rebuilds every control in Position order, attaching the given click
    ''' handler to each one.
    ''' </summary>
    Private Sub ArrangeButtons(ByVal buttonClick As RoutedEventHandler)
        Dim overflow As Boolean = False
        Dim standardButtonsWidth As Double = 0

        ButtonStack.Children.Clear()
        OverflowPanel.Children.Clear()
        OverflowButton.Visibility = Windows.Visibility.Collapsed
        If ViewModel.Buttons IsNot Nothing Then
            ButtonBarBorder.Visibility = Windows.Visibility.Visible

            For Each modelButton As Button In ViewModel.Buttons.OrderBy(Function(b) b.Position)
                ' Example with zero margins, an overflow button 30 wide and a bar 400 wide: the
                ' tests are 153, 273 and 393 for the first three buttons, which all fit, and 513
                ' for the fourth, which goes to overflow. Hidden buttons are counted too, because
                ' their width is added whatever their visibility.
                Dim labelSizeSumWithoutButton As Double = standardButtonsWidth + 123 + OverflowButton.Width + OverflowButton.Margin.Left + OverflowButton.Margin.Right
                Dim controlButton As New System.Windows.Controls.Button
                controlButton.IsEnabled = modelButton.IsEnabled
                controlButton.Content = CreateButtonContent(modelButton)
                controlButton.Width = 120
                controlButton.Style = Me.Resources.Item("SAGE_ToolBoxButtonStyle")
                ' The Tag carries the model button's list index. GetButtonname and the
                ' parameterless RefreshByModel use it to find the model button again.
                controlButton.Tag = modelButton.Index
                controlButton.Name = modelButton.Name

                ' A disabled button with a deactivation tooltip shows that tooltip, which needs
                ' ShowOnDisabled because WPF does not show tooltips on disabled elements by
                ' default. Otherwise the button shows its title.
                If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
                    System.Windows.Controls.ToolTipService.SetIsEnabled(controlButton, True)
                    System.Windows.Controls.ToolTipService.SetShowOnDisabled(controlButton, True)
                    controlButton.ToolTip = modelButton.DeactivationTooltip
                Else
                    controlButton.ToolTip = modelButton.Title
                End If

                If modelButton.IsHidden Then
                    controlButton.Visibility = Windows.Visibility.Collapsed
                Else
                    controlButton.Visibility = Windows.Visibility.Visible
                End If
                AddHandler controlButton.Click, buttonClick
                If ButtonBarBorder.ActualWidth >= labelSizeSumWithoutButton Then
                    ButtonStack.Children.Add(controlButton)
                    standardButtonsWidth += controlButton.Width + controlButton.Margin.Left + controlButton.Margin.Right
                Else
                    If Not overflow Then
                        controlButton.Height = 30
                        OverflowPanel.Children.Add(controlButton)   'enhances size
                        OverflowButton.Visibility = Windows.Visibility.Visible
                        ' The first overflowing button also adds the overflow button's width to
                        ' the used width. Since the used width never shrinks, every later button
                        ' fails the width test as well and lands in the overflow panel.
                        standardButtonsWidth += OverflowButton.Width + OverflowButton.Margin.Left + OverflowButton.Margin.Right
                        overflow = True
                    Else
                        controlButton.Height = 30
                        OverflowPanel.Children.Add(controlButton)   'enhances size
                    End If
                End If
            Next
            ' The border stays visible only if at least one button sits in the stack or the
            ' overflow popup is in use.
            If ButtonStack.Children.Count > 0 Or overflow = True Then
                ButtonBarBorder.Visibility = Windows.Visibility.Visible
            Else
                ButtonBarBorder.Visibility = Windows.Visibility.Collapsed
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-column grid: an auto-width column holds a 16 by 16 icon, and the remaining
    ''' column holds the short title, trimmed with an ellipsis instead of wrapping. Icon and text
    ''' repeat the button's tooltip choice so the tooltip appears wherever the pointer rests on the
    ''' content.
    ''' </summary>
    Private Shared Function CreateButtonContent(ByVal modelButton As Button) As UIElement
        Dim contentGrid As New Grid
        Dim columnImage = New ColumnDefinition
        columnImage.Width = GridLength.Auto
        contentGrid.ColumnDefinitions.Add(columnImage)
        contentGrid.ColumnDefinitions.Add(New ColumnDefinition)
        Dim image As New System.Windows.Controls.Image
        image.Height = 16
        image.Width = 16
        image.Source = modelButton.IconSource

        If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
            System.Windows.Controls.ToolTipService.SetIsEnabled(image, True)
            System.Windows.Controls.ToolTipService.SetShowOnDisabled(image, True)
            image.ToolTip = modelButton.DeactivationTooltip
        Else
            image.ToolTip = modelButton.Title
        End If

        contentGrid.Children.Add(image)
        Dim text As New TextBlock
        text.Text = modelButton.ButtonTitle

        If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
            System.Windows.Controls.ToolTipService.SetIsEnabled(text, True)
            System.Windows.Controls.ToolTipService.SetShowOnDisabled(text, True)
            text.ToolTip = modelButton.DeactivationTooltip
        Else
            text.ToolTip = modelButton.Title
        End If

        text.HorizontalAlignment = HorizontalAlignment.Center
        text.VerticalAlignment = VerticalAlignment.Center
        text.TextWrapping = TextWrapping.NoWrap
        text.TextTrimming = TextTrimming.CharacterEllipsis
        text.Style = Nothing
        text.SetValue(Grid.ColumnProperty, 1)
        contentGrid.Children.Add(text)

        Return contentGrid
    End Function

    ''' <summary>
    ''' Finds the control by Name and searches the overflow panel only when the stack has no match.
    ''' If several controls in the searched panel share the name, the last one is updated, and
    ''' nothing happens when no control matches. Layout is not recomputed, so a change in IsHidden
    ''' only collapses or shows the control where it already sits.
    ''' </summary>
    Public Sub RefreshByModel(ByVal modelButton As Button)
        Dim controlButton As System.Windows.Controls.Button = Nothing

        For Each item In ButtonStack.Children
            Dim buttonInStack As System.Windows.Controls.Button = TryCast(item, System.Windows.Controls.Button)
            If buttonInStack IsNot Nothing Then
                If buttonInStack.Name = modelButton.Name Then
                    controlButton = buttonInStack
                End If
            End If
        Next

        If controlButton Is Nothing Then
            For Each item In OverflowPanel.Children
                Dim buttonInStack As System.Windows.Controls.Button = TryCast(item, System.Windows.Controls.Button)
                If buttonInStack IsNot Nothing Then
                    If buttonInStack.Name = modelButton.Name Then
                        controlButton = buttonInStack
                    End If
                End If
            Next
        End If

        If controlButton IsNot Nothing Then
            controlButton.IsEnabled = modelButton.IsEnabled
            controlButton.Content = CreateButtonContent(modelButton)
            If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
                System.Windows.Controls.ToolTipService.SetIsEnabled(controlButton, True)
                System.Windows.Controls.ToolTipService.SetShowOnDisabled(controlButton, True)
                controlButton.ToolTip = modelButton.DeactivationTooltip
            Else
                controlButton.ToolTip = modelButton.Title
            End If

            If modelButton.IsHidden Then
                controlButton.Visibility = Windows.Visibility.Collapsed
            Else
                controlButton.Visibility = Windows.Visibility.Visible
            End If

        End If

    End Sub
    ''' <summary>
    ''' Refreshes every existing control in both panels from the model button at its Tag index. A
    ''' control whose index lies beyond the current list is skipped; for example, a Tag of 3 is
    ''' skipped when only three buttons remain. Every child is cast to Button by these loops.
    ''' </summary>
    Private Sub RefreshByModel()
        For Each controlButton As System.Windows.Controls.Button In ButtonStack.Children
            If ViewModel.Buttons.Count >= CInt(controlButton.Tag) + 1 Then
                Dim modelButton = ViewModel.Buttons(controlButton.Tag)
                controlButton.IsEnabled = modelButton.IsEnabled
                controlButton.Content = CreateButtonContent(modelButton)
                If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
                    System.Windows.Controls.ToolTipService.SetIsEnabled(controlButton, True)
                    System.Windows.Controls.ToolTipService.SetShowOnDisabled(controlButton, True)
                    controlButton.ToolTip = modelButton.DeactivationTooltip
                Else
                    controlButton.ToolTip = modelButton.Title
                End If

                If modelButton.IsHidden Then
                    controlButton.Visibility = Windows.Visibility.Collapsed
                Else
                    controlButton.Visibility = Windows.Visibility.Visible
                End If
            End If
        Next
        For Each controlButton As System.Windows.Controls.Button In OverflowPanel.Children
            If ViewModel.Buttons.Count >= CInt(controlButton.Tag) + 1 Then
                Dim modelButton = ViewModel.Buttons(controlButton.Tag)
                controlButton.IsEnabled = modelButton.IsEnabled
                controlButton.Content = CreateButtonContent(modelButton)
                If modelButton.IsEnabled = False And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
                    System.Windows.Controls.ToolTipService.SetIsEnabled(controlButton, True)
                    System.Windows.Controls.ToolTipService.SetShowOnDisabled(controlButton, True)
                    controlButton.ToolTip = modelButton.DeactivationTooltip
                Else
                    controlButton.ToolTip = modelButton.Title
                End If

                If modelButton.IsHidden Then
                    controlButton.Visibility = Windows.Visibility.Collapsed
                Else
                    controlButton.Visibility = Windows.Visibility.Visible
                End If
            End If
        Next
    End Sub

#End Region

#Region "Events"

    Private Sub ButtonBar_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        OverflowButton.ToolTip = My.Resources.Resources.Others
    End Sub

    Private Sub ButtonBar_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs) Handles Me.SizeChanged
        ' Every size change rebuilds the whole bar, so the split between stack and overflow
        ' follows the current width.
        ArrangeButtons(AddressOf Button_Click)
    End Sub
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Lets pending rendering work run before the popup is closed and the Click event is raised
        ' with the name found through the control's Tag.
        UIHelper.DoEvents(System.Windows.Threading.DispatcherPriority.Render)
        Dim buttonSender As Windows.Controls.Button = CType(sender, Windows.Controls.Button)
        OverflowPopup.IsOpen = False
        RaiseEvent Click(ViewModel.GetButtonname(buttonSender))
    End Sub
    Private Sub OverflowButton_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles OverflowButton.Click
        OverflowPopup.IsOpen = True
    End Sub

#End Region

End Class
End Namespace
