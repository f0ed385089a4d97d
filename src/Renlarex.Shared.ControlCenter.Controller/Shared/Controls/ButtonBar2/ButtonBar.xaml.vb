' Lays out a horizontal bar of WPF buttons from the model buttons in a ButtonBarViewModel, and
' moves each button that does not fit the current width into an overflow context menu.
' ArrangeButtons rebuilds the stack on Refresh and on every size change. It tags each control with
' a TagData holding the model index and sub-button index, and the click handlers, name and
' behavior lookups and both RefreshByModel overloads use that tag to find the entry in
' ViewModel.Buttons again. Clicks are passed on through the Click and FunctionClick events.
' Buttons with ProgressDropDown behavior build their menus on demand by raising GetMenu. The
' overflow, hamburger and dropdown menus are created lazily through DynamicContextMenuOpenHelper
' instances.
Imports System.Threading.Tasks
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Controls.ButtonBar2

Friend Class ButtonBar
    ''' <summary>
    ''' Created on the first hamburger click and kept afterwards; ClearLazies clears its cache.
    ''' </summary>
    Private _hamburgerCMHelper As DynamicContextMenuOpenHelper
    ''' <summary>
    ''' Created on the first overflow click; its cached menu is what
    ''' CurrentlyOpendedOverflowContextMenu returns and what both RefreshByModel overloads update.
    ''' </summary>
    Private _overflowCMHelper As DynamicContextMenuOpenHelper
    ''' <summary>
    ''' Model buttons that did not fit in the last ArrangeButtons pass, in ButtonPosition order; the
    ''' overflow menu factory reads it each time it builds items.
    ''' </summary>
    Private _overflowButtons As List(Of Button) = New List(Of Button)
    Private _getMenuAsync As Func(Of String, Task(Of FunctionSet))

#Region "Properties"

    ''' <summary>
    ''' The view model is kept as the DataContext of ButtonBarBorder, so bindings inside the border
    ''' and this property always refer to the same object.
    ''' </summary>
    Public Property ViewModel As ButtonBarViewModel
        Set(value As ButtonBarViewModel)
            ButtonBarBorder.DataContext = value
        End Set
        Get
            Return DirectCast(ButtonBarBorder.DataContext, ButtonBarViewModel)
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the overflow button has been clicked once, so refresh code that reads it must
    ''' handle Nothing.
    ''' </summary>
    Private ReadOnly Property CurrentlyOpendedOverflowContextMenu As ContextMenu
        Get
            If _overflowCMHelper Is Nothing Then Return Nothing
            Return _overflowCMHelper.CachedContextMenu
        End Get
    End Property

    Public Property GetMenuAsync As Func(Of String, Task(Of FunctionSet))
        Get
            Return _getMenuAsync
        End Get
        Set(value As Func(Of String, Task(Of FunctionSet)))
            _getMenuAsync = value
        End Set
    End Property

    ''' <summary>
    ''' The change check runs before the new value is stored, and the in-place refresh runs only
    ''' when the view model reports a change.
    ''' </summary>
    Public Property ParentHasData As Boolean
        Get
            Return ViewModel.ParentHasData
        End Get
        Set(value As Boolean)
            Dim hasChanged As Boolean = ViewModel.DataStateHasChanged(value)
            ViewModel.ParentHasData = value
            If hasChanged Then
                RefreshByModel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as ParentHasData: the change is checked against the view model first, then
    ''' stored, and a refresh happens only on change.
    ''' </summary>
    Public Property ParentSelectionState As ContextMenuManager.SelectionUnit
        Get
            Return ViewModel.ParentSelectionState
        End Get
        Set(value As ContextMenuManager.SelectionUnit)
            Dim hasChanged As Boolean = ViewModel.SelectionHasChanged(value)
            ViewModel.ParentSelectionState = value
            If hasChanged Then
                RefreshByModel()
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' InitializeComponent must run first because the ViewModel setter writes to ButtonBarBorder,
    ''' which exists only after the XAML is loaded.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ViewModel = New ButtonBarViewModel(False)
        ' Clicks on functions inside the view model's own menus come back here and are forwarded
        ' as FunctionClick.
        AddHandler ViewModel.ContextMenuFunctionClick, AddressOf ContextMenuFunctionClick
    End Sub

#Region "Public Event Delegats"

    Public Delegate Sub ClickEventHandler(buttonName As String)
    Public Delegate Sub FunctionClickEventHandler(func As [Function], buttonName As String)
    ''' <summary>
    ''' menuFunctions is ByRef so a handler can fill it; if no handler is attached it stays Nothing
    ''' and the callers build no items.
    ''' </summary>
    Public Delegate Sub GetMenuEventHandler(functionName As String, ByRef menuFunctions As FunctionSet)

#End Region

#Region "Focus and Events"

    ''' <summary>
    ''' Click on a button
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Click As ClickEventHandler

    ''' <summary>
    ''' Click on a function
    ''' </summary>
    ''' <remarks></remarks>
    Public Event FunctionClick As FunctionClickEventHandler

    ''' <summary>
    ''' Reads the menu items from server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event GetMenu As GetMenuEventHandler

    ''' <summary>
    ''' Full rebuild of the visible buttons and the overflow list, unlike RefreshByModel, which only
    ''' updates controls that already exist.
    ''' </summary>
    Public Sub Refresh()
        ArrangeButtons()
    End Sub

    ''' <summary>
    ''' Clear and AddButton only change the view model and do not call ArrangeButtons; the bar
    ''' changes on the next Refresh or size change.
    ''' </summary>
    Public Sub Clear()
        ViewModel.Clear()
    End Sub

    Public Sub AddButton(ByVal button As Button)
        ViewModel.AddButton(button)
    End Sub

    ''' <summary>
    ''' Places buttons greedily in ButtonPosition order. Each candidate needs room for itself (130
    ''' plus 4) and for the overflow button. Example: hamburger 30 wide with margins 2 and 2 gives a
    ''' start of 34, and an overflow button of 30 plus 2 and 2 adds 34. The first button then needs
    ''' 34+134+34=202. In a 400-wide border it fits and the running width becomes 168. The second
    ''' needs 336 and fits, giving 302. The third needs 470 and overflows. The running width never
    ''' shrinks, so once one button overflows, every later one does too.
    ''' </summary>
    Private Sub ArrangeButtons()
        Dim newButtonsWidth As Double
        Dim requiredWidth As Double
        Dim containsDropdownMenuOnOverflow As Boolean = False

        Dim buttonWidth As Double

        ' Model buttons with ButtonPosition 0 whose function name is in this list do not count as
        ' dropdown options when deciding whether the bar stays visible.
        Dim buttonsWithoutDropdownMenu = New List(Of String) From {"ButtonDefinition",
                                                                    "ButtonDefinition"}

        buttonWidth = 130
        Dim buttonOffsetLeftAndRight As Thickness
        buttonOffsetLeftAndRight = HamburgerButton.Margin
        ' Starts the used width with the hamburger button and both of its margins, since it always
        ' sits before the stack.
        newButtonsWidth = HamburgerButton.Margin.Left + HamburgerButton.Width + buttonOffsetLeftAndRight.Right

        'clears the stackpanel
        ButtonStack.Children.Clear()
        'sets the overflowbutton invisible
        OverflowButton.Visibility = Visibility.Collapsed

        ' The stack, overflow list and overflow button are reset before the Nothing check, so with
        ' no model buttons the bar ends up empty but ButtonBarBorder keeps its previous
        ' visibility.
        _overflowButtons.Clear()

        'No buttons in viewmodel, no need to arrange
        If ViewModel.Buttons Is Nothing Then
            Return
        End If

        Dim containsProgressOptions = False

        Dim wpfButton As System.Windows.Controls.Button
        Dim buttonList = New List(Of Button)

        ' Build Wpf-Button list
        For Each modelButton As Button In ViewModel.Buttons.Where(Function(x) x IsNot Nothing)
            ' A ButtonPosition of 0 keeps a button off the bar. A SubIndex of -1 in its tag marks
            ' a top-level button, which the lookup helpers use to choose between Buttons(Index)
            ' and its SubButtons.
            If modelButton.ButtonPosition <> 0 Then
                modelButton.Tag = New TagData(modelButton.Func, modelButton.Index, -1)
                buttonList.Add(modelButton)
            ElseIf Not buttonsWithoutDropdownMenu.Contains(modelButton.Func.Name) Then
                ' An unplaced button whose function is not in the list above still keeps the bar
                ' visible through containsProgressOptions.
                containsProgressOptions = True
            End If

            ' Sub-buttons are placed on the bar independently of their parent's ButtonPosition.
            ' Their tag keeps the parent's Index with their own SubIndex, so lookups go through
            ' the parent.
            If modelButton.SubButtons IsNot Nothing AndAlso modelButton.SubButtons.Count > 0 Then
                For Each subButton As Button In modelButton.SubButtons.Where(Function(x) x IsNot Nothing)
                    If subButton.ButtonPosition <> 0 Then
                        subButton.Tag = New TagData(subButton.Func, modelButton.Index, subButton.SubIndex)
                        buttonList.Add(subButton)
                    End If
                Next
            End If
        Next

        ' Top-level and sub-buttons are sorted together by ButtonPosition, so the bar order can
        ' interleave them.
        For Each modelButton As Button In buttonList.OrderBy(Function(x) x.ButtonPosition)
            ' The overflow button's width is reserved for every candidate, so the last visible
            ' button still leaves room for it if a later button overflows.
            requiredWidth = newButtonsWidth + buttonWidth + 4 + OverflowButton.Width + OverflowButton.Margin.Left + OverflowButton.Margin.Right
            'Display the button if the space is enough
            If ButtonBarBorder.ActualWidth >= requiredWidth Then
                wpfButton = New System.Windows.Controls.Button()
                wpfButton.IsEnabled = modelButton.IsEnabled
                ' A fresh WPF button has no TextBlock or ToolTip yet, so CreateButtonContent
                ' creates both here; on refresh it reuses them.
                CreateButtonContent(modelButton, wpfButton)
                wpfButton.Width = buttonWidth
                ' The same TagData instance is shared by the model button and the WPF button, so a
                ' dropdown helper stored on it lasts until the next ArrangeButtons creates new
                ' tags.
                wpfButton.Tag = modelButton.Tag
                wpfButton.Name = modelButton.Name
                wpfButton.IsTabStop = False
                If modelButton.IsHidden Then
                    wpfButton.Visibility = Visibility.Collapsed
                Else
                    wpfButton.Visibility = Visibility.Visible
                End If

                ' Normal buttons with ProgressDropDown behavior, and highlighted buttons with any
                ' of the three activation flags, get the menu variant of their style. Any other
                ' importance type keeps the default style.
                Select Case modelButton.ButtonImportanceType
                    Case ButtonImportanceType.Normal
                        If modelButton.Behavior = Enumerations.FunctionBehavior.ProgressDropDown Then
                            wpfButton.Style = DirectCast(FindResource("SAGE_SecondaryButtonMenuStyle"), Style)
                        Else
                            wpfButton.Style = DirectCast(FindResource("SAGE_SecondaryButtonStyle"), Style)
                        End If
                    Case ButtonImportanceType.Highlighted
                        If modelButton.NeedsExplicitActivation Or
                           modelButton.IsActiveDefinedByFunction Or
                           modelButton.IsActiveDefinedByField Then
                            wpfButton.Style = DirectCast(FindResource("SAGE_PrimaryButtonMenuStyle"), Style)
                        Else
                            wpfButton.Style = DirectCast(FindResource("SAGE_PrimaryButtonStyle"), Style)
                        End If
                End Select

                AddHandler wpfButton.Click, AddressOf Button_Click

                wpfButton.Margin = New Thickness(2, 1, 2, 1)

                ButtonStack.Children.Add(wpfButton)
                ' Hidden buttons are still counted here because their width is added even when
                ' Visibility is Collapsed.
                newButtonsWidth += wpfButton.Margin.Left + wpfButton.Width + wpfButton.Margin.Right
            Else
                'add to overflow
                _overflowButtons.Add(modelButton)
                ' Only the first overflowing button makes the overflow button visible and adds its
                ' width once; containsDropdownMenuOnOverflow stays True for the rest of the pass.
                If Not containsDropdownMenuOnOverflow Then
                    OverflowButton.Visibility = Visibility.Visible
                    newButtonsWidth += OverflowButton.Width + OverflowButton.Margin.Left + OverflowButton.Margin.Right
                    containsDropdownMenuOnOverflow = True
                End If
            End If
        Next

        ' The border collapses only when nothing is on the stack, nothing overflowed and no
        ' unplaced dropdown option exists.
        ButtonBarBorder.Visibility = If(ButtonStack.Children.Count > 0 Or containsDropdownMenuOnOverflow Or containsProgressOptions, Visibility.Visible, Visibility.Collapsed)
    End Sub

    ''' <summary>
    ''' Reuses an existing TextBlock and ToolTip when the WPF button already has them, so
    ''' RefreshByModel can call this repeatedly on the same button.
    ''' </summary>
    Private Sub CreateButtonContent(modelButton As Button, wpfButton As System.Windows.Controls.Button)

        Dim textBlock As TextBlock = If(TypeOf wpfButton.Content Is TextBlock, DirectCast(wpfButton.Content, TextBlock), New TextBlock())
        textBlock.Text = modelButton.ButtonTitle
        textBlock.HorizontalAlignment = HorizontalAlignment.Center
        textBlock.VerticalAlignment = VerticalAlignment.Center
        textBlock.TextWrapping = TextWrapping.NoWrap
        textBlock.TextTrimming = TextTrimming.CharacterEllipsis
        textBlock.Style = Nothing
        ' retrieving IsDataEditStammdaten based on given partcontrol
        Dim isDataEditStammdaten As Boolean = False
        If ViewModel IsNot Nothing Then
            If TypeOf (ViewModel.ParentViewModel) Is PartControls.DataEdit.View.DataEditPartViewModel Then
                isDataEditStammdaten = DirectCast(ViewModel.ParentViewModel, PartControls.DataEdit.View.DataEditPartViewModel).IsDataEditStammdaten
            End If
        End If

        Dim tagDataTextBlock As New TextBlockTagData(modelButton.Title, modelButton.DeactivationTooltip, isDataEditStammdaten, modelButton.IsEnabled, wpfButton, modelButton)
        ' The tag is replaced only when the new data differs, so an equal tag object already on a
        ' reused TextBlock is kept.
        If Not tagDataTextBlock.Equals(textBlock.Tag) Then
            textBlock.Tag = tagDataTextBlock
        End If

        Dim toolTipControl As ToolTip = If(TypeOf wpfButton.ToolTip Is ToolTip, DirectCast(wpfButton.ToolTip, ToolTip), New ToolTip())
        Dim toolTip As Object
        ' A disabled button with a deactivation text shows that text, and ToolTipService is told
        ' to show it while disabled. Every other case shows Title.
        If Not modelButton.IsEnabled And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
            ' for overflow button the tooltip is set in the style (via binding), here for the buttons not in the overflow
            ToolTipService.SetIsEnabled(wpfButton, True)
            ToolTipService.SetShowOnDisabled(wpfButton, True)
            toolTip = modelButton.DeactivationTooltip
        Else
            toolTip = modelButton.Title
        End If

        ' Buttons without a function, or whose function has shortcut None, keep the plain tooltip
        ' text.
        If modelButton.Func IsNot Nothing AndAlso modelButton.Func.FunctionShortcut <> Enumerations.FunctionShortcut.None Then
            ' shortcut-text to the title
            UIHelper.AttachButtonTooltip(modelButton.Func.FunctionShortcut, toolTip)
        End If
        toolTipControl.Content = toolTip

        wpfButton.ToolTip = toolTipControl
        ToolTippHelper.SetEnabled(textBlock, True)
        wpfButton.Content = textBlock
    End Sub

    ''' <summary>
    ''' The header text and the item Name come from the button's function, not from the button, and
    ''' the tag uses the button's own SubIndex. Overflow clicks reach Button_Click through the
    ''' handler passed in.
    ''' </summary>
    Public Function GenerateOverflowContextMenuContent(modelButton As Button, buttonClick As RoutedEventHandler) As MenuItem
        Dim wpfMenuItem As MenuItem = New MenuItem()
        wpfMenuItem.Focusable = False
        wpfMenuItem.Header = CreateItemContent(modelButton.Func, 0)
        wpfMenuItem.Tag = New TagData(modelButton.Func, modelButton.Index, modelButton.SubIndex)
        wpfMenuItem.IsEnabled = modelButton.IsEnabled
        wpfMenuItem.Name = modelButton.Func.Name
        If buttonClick IsNot Nothing Then
            AddHandler wpfMenuItem.Click, buttonClick
        End If
        Return wpfMenuItem
    End Function

    ''' <summary>
    ''' Fills a ProgressDropDown overflow item with the functions returned by GetMenu. Each child's
    ''' Tag is the Function itself, which DynamicContextMenuButton_Click casts back.
    ''' </summary>
    Private Sub GenerateDynamicOverflowContextMenuItems(menuItem As MenuItem, functionName As String, templateName As String)
        If Not menuItem.Items Is Nothing Then
            ' Items are cleared first so rebuilding the same item does not repeat entries.
            menuItem.Items.Clear()
        End If
        Dim menuFunctions As FunctionSet = Nothing

        RaiseEvent GetMenu(functionName, menuFunctions)
        Dim elementNumber = 0

        If menuFunctions IsNot Nothing Then

            For Each func As [Function] In menuFunctions.Functions
                elementNumber += 1
                Dim wpfItem As New MenuItem()
                wpfItem.Focusable = False
                wpfItem.Header = CreateItemContent(func, 0)
                wpfItem.Tag = func
                wpfItem.IsEnabled = True
                wpfItem.Name = func.Name
                wpfItem.Template = DirectCast(FindResource(templateName), ControlTemplate)
                AddHandler wpfItem.Click, AddressOf DynamicContextMenuButton_Click

                menuItem.Items.Add(wpfItem)

                ' Adds a separator between entries but not after the last: with three functions
                ' the order is item, separator, item, separator, item.
                If elementNumber < menuFunctions.Functions.Count Then
                    Dim wpfSeparator As New MenuItem()
                    wpfSeparator.Template = DirectCast(FindResource("OverflowMenuSeparatorTemplate"), ControlTemplate)
                    menuItem.Items.Add(wpfSeparator)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Builds the dropdown for a bar button from the GetMenu result. Item tags again carry the
    ''' Function for DynamicContextMenuButton_Click.
    ''' </summary>
    Public Function GenerateDynamicButtonContextMenuContent(functionName As String) As ContextMenu
        Dim menuFunctions As FunctionSet = Nothing
        RaiseEvent GetMenu(functionName, menuFunctions)

        Dim wpfMenu As New ContextMenu
        wpfMenu.Style = DirectCast(FindResource("DynamicContextMenuStyle"), Style)
        wpfMenu.ItemContainerStyle = DirectCast(FindResource("DynamicContextMenuItemContainerStyle"), Style)

        If menuFunctions IsNot Nothing Then

            For Each func As [Function] In menuFunctions.Functions
                Dim wpfItem As New MenuItem()
                wpfItem.Focusable = False
                wpfItem.Header = CreateItemContent(func, 0)
                wpfItem.Tag = func
                wpfItem.IsEnabled = True
                wpfItem.Name = func.Name
                wpfItem.Template = DirectCast(FindResource("DynamicContextMenuSubMenuItem"), ControlTemplate)
                AddHandler wpfItem.Click, AddressOf DynamicContextMenuButton_Click
                wpfMenu.Items.Add(wpfItem)
            Next

        End If

        ' Returns Nothing rather than an empty menu when GetMenu supplied nothing or no handler is
        ' attached; Button_Click then skips setting placement.
        If wpfMenu.Items.Count = 0 Then
            Return Nothing
        Else
            Return wpfMenu
        End If
    End Function

    ''' <summary>
    ''' Task.Delay(0) returns an already completed task, so awaiting it finishes synchronously.
    ''' </summary>
    Private Async Function GenerateDynamicContextMenuContentAsync() As Task
        Await Task.Delay(0)
    End Function

    ''' <summary>
    ''' Every call in this class passes a depth of 0, so the 8-pixel indent is not applied there.
    ''' </summary>
    Private Shared Function CreateItemContent(ByVal func As [Function], ByVal treeDepth As Integer) As TextBlock
        Dim textBlock = New TextBlock() With {
            .Text = func.Title
        }

        If treeDepth > 0 Then
            textBlock.Margin = New Thickness(8, 0, 0, 0)
        End If
        Return textBlock
    End Function

    ''' <summary>
    ''' Same as the Function overload, but uses the button title and shows the deactivation text as
    ''' tooltip on a disabled button.
    ''' </summary>
    Private Shared Function CreateItemContent(ByVal modelButton As Button, ByVal treeDepth As Integer) As TextBlock
        Dim textBlock = New TextBlock() With {
            .Text = modelButton.Title
        }

        If Not modelButton.IsEnabled And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
            ToolTipService.SetIsEnabled(textBlock, True)
            ToolTipService.SetShowOnDisabled(textBlock, True)
            textBlock.ToolTip = modelButton.DeactivationTooltip
        Else
            textBlock.ToolTip = Nothing
        End If

        If treeDepth > 0 Then
            textBlock.Margin = New Thickness(8, 0, 0, 0)
        End If

        Return textBlock
    End Function

    ''' <summary>
    ''' Bold 12-point header from ButtonTitle, with the same disabled-tooltip rule as the item
    ''' content.
    ''' </summary>
    Private Shared Function CreateGroupHeader(ByVal modelButton As Button) As TextBlock
        Dim textBlock = New TextBlock() With {
            .Text = modelButton.ButtonTitle,
            .FontSize = 12,
            .FontWeight = FontWeights.Bold
        }

        If Not modelButton.IsEnabled And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
            ToolTipService.SetIsEnabled(textBlock, True)
            ToolTipService.SetShowOnDisabled(textBlock, True)
            textBlock.ToolTip = modelButton.DeactivationTooltip
        Else
            textBlock.ToolTip = Nothing
        End If

        Return textBlock
    End Function

    ''' <summary>
    ''' Linear search by Name over the top-level items; returns the first match, or Nothing for a
    ''' Nothing menu or no match.
    ''' </summary>
    Private Function GetOverflowContextMenuButton(contextMenuIn As ContextMenu, modelButton As Button) As MenuItem
        If contextMenuIn IsNot Nothing Then
            For Each item As Object In contextMenuIn.Items
                Dim menuItem = TryCast(item, MenuItem)
                If menuItem IsNot Nothing AndAlso menuItem.Name = modelButton.Name Then
                    Return menuItem
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Updates one button in place. The stack is searched first by Name. Only if no stack button
    ''' matches is the cached overflow menu searched, and there the last matching item wins because
    ''' the loop does not exit early.
    ''' </summary>
    Public Sub RefreshByModel(modelButton As Button)
        Dim wpfButton As System.Windows.Controls.Button = Nothing
        Dim wpfMenuItem As MenuItem = Nothing

        For Each control In Me.ButtonStack.Children
            Dim buttonItem = TryCast(control, System.Windows.Controls.Button)
            If buttonItem IsNot Nothing AndAlso buttonItem.Name = modelButton.Name Then
                wpfButton = buttonItem
                Exit For
            End If
        Next

        If wpfButton Is Nothing AndAlso CurrentlyOpendedOverflowContextMenu IsNot Nothing Then
            For Each item As Object In CurrentlyOpendedOverflowContextMenu.Items
                Dim menuItem = TryCast(item, MenuItem)
                If menuItem IsNot Nothing AndAlso menuItem.Name = modelButton.Name Then
                    wpfMenuItem = menuItem
                End If
            Next
        End If

        If wpfButton IsNot Nothing Then
            wpfButton.IsEnabled = modelButton.IsEnabled
            ' The tooltip and style are reapplied because enabled state and activation flags can
            ' change which tooltip text and which menu style apply.
            CreateButtonContent(modelButton, wpfButton)
            Select Case modelButton.ButtonImportanceType
                Case ButtonImportanceType.Normal
                    If modelButton.Behavior = Enumerations.FunctionBehavior.ProgressDropDown Then
                        wpfButton.Style = DirectCast(FindResource("SAGE_SecondaryButtonMenuStyle"), Style)
                    Else
                        wpfButton.Style = DirectCast(FindResource("SAGE_SecondaryButtonStyle"), Style)
                    End If
                Case ButtonImportanceType.Highlighted
                    If modelButton.NeedsExplicitActivation Or
                       modelButton.IsActiveDefinedByFunction Or
                       modelButton.IsActiveDefinedByField Then
                        wpfButton.Style = DirectCast(FindResource("SAGE_PrimaryButtonMenuStyle"), Style)
                    Else
                        wpfButton.Style = DirectCast(FindResource("SAGE_PrimaryButtonStyle"), Style)
                    End If
            End Select
            If modelButton.IsHidden Then
                wpfButton.Visibility = Visibility.Collapsed
            Else
                wpfButton.Visibility = Visibility.Visible
            End If
        ElseIf wpfMenuItem IsNot Nothing Then
            wpfMenuItem.IsEnabled = modelButton.IsEnabled
            wpfMenuItem.Header = CreateItemContent(modelButton.Func, 0)

            If Not modelButton.IsEnabled And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
                ToolTipService.SetIsEnabled(wpfMenuItem, True)
                ToolTipService.SetShowOnDisabled(wpfMenuItem, True)
                wpfMenuItem.ToolTip = modelButton.DeactivationTooltip
            Else
                wpfMenuItem.ToolTip = modelButton.Title
            End If

            If modelButton.IsHidden Then
                wpfMenuItem.Visibility = Visibility.Collapsed
            Else
                wpfMenuItem.Visibility = Visibility.Visible
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes enabled state, content and visibility of existing controls without re-laying out,
    ''' so a button becoming hidden does not pull an overflowed one onto the bar. Styles are not
    ''' reapplied here.
    ''' </summary>
    Private Sub RefreshByModel()
        Dim wpfButton As System.Windows.Controls.Button
        Dim modelButton As Button
        Dim modelSubButton As Button
        Dim overflowMenuItem As MenuItem
        Dim overflowModelButton As Button

        For Each control In Me.ButtonStack.Children
            ' Every child of ButtonStack is a Button with a TagData, because ArrangeButtons is the
            ' only code that adds children.
            wpfButton = CType(control, System.Windows.Controls.Button)
            ' Skips controls whose index no longer exists. Example: a tag with Index 2 while
            ' Buttons holds two entries gives 2 >= 3, which is False, so the control is left as
            ' is.
            If ViewModel.Buttons.Count >= DirectCast(wpfButton.Tag, TagData).Index + 1 Then
                modelButton = ViewModel.Buttons(DirectCast(wpfButton.Tag, TagData).Index)

                ' A name mismatch with sub-buttons present means the control was placed from a
                ' sub-button, so the SubIndex in its tag selects it.
                If Not String.Equals(modelButton.Name, wpfButton.Name) AndAlso modelButton.SubButtons IsNot Nothing AndAlso modelButton.SubButtons.Count > 0 Then
                    modelSubButton = modelButton.SubButtons(DirectCast(wpfButton.Tag, TagData).SubIndex)
                    If modelSubButton IsNot Nothing Then
                        modelButton = modelSubButton
                    End If
                End If

                wpfButton.IsEnabled = modelButton.IsEnabled
                CreateButtonContent(modelButton, wpfButton)
                If modelButton.IsHidden Then
                    wpfButton.Visibility = Visibility.Collapsed
                Else
                    wpfButton.Visibility = Visibility.Visible
                End If
            End If
        Next

        If CurrentlyOpendedOverflowContextMenu IsNot Nothing Then
            For Each item As Object In CurrentlyOpendedOverflowContextMenu.Items
                ' Separator entries were added as Nothing by the overflow factory and have no tag,
                ' so they are skipped. Nested dynamic items sit under their parent item and are
                ' not visited.
                overflowMenuItem = CType(item, MenuItem)
                If overflowMenuItem Is Nothing OrElse overflowMenuItem.Tag Is Nothing Then Continue For

                If ViewModel.Buttons.Count >= DirectCast(overflowMenuItem.Tag, TagData).Index + 1 Then
                    ' Overflow items are refreshed from the button at Index, or from its sub-button
                    ' when their tag carries a sub-button index.
                    overflowModelButton = ViewModel.Buttons(DirectCast(overflowMenuItem.Tag, TagData).Index)
                    If DirectCast(overflowMenuItem.Tag, TagData).SubIndex >= 0 Then
                        overflowModelButton = overflowModelButton.SubButtons(DirectCast(overflowMenuItem.Tag, TagData).SubIndex)
                    End If
                    overflowMenuItem.IsEnabled = overflowModelButton.IsEnabled
                    overflowMenuItem.Header = CreateItemContent(overflowModelButton.Func, 0)
                    If overflowModelButton.IsHidden Then
                        overflowMenuItem.Visibility = Visibility.Collapsed
                    Else
                        overflowMenuItem.Visibility = Visibility.Visible
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the name sent with Click. When FunctionSetKeyValue is set it is prefixed with a dot;
    ''' for example key K and name N give "K.N".
    ''' </summary>
    Private Function GetButtonName(button As System.Windows.Controls.Button) As String
        Dim tagData As TagData = CType(button.Tag, TagData)
        GetButtonName = String.Empty
        If tagData.SubIndex < 0 Then
            GetButtonName = ViewModel.Buttons(tagData.Index).Name
            If Not String.IsNullOrEmpty(ViewModel.Buttons(tagData.Index).FunctionSetKeyValue) Then
                GetButtonName = ViewModel.Buttons(tagData.Index).FunctionSetKeyValue + "." + GetButtonName
            End If
        Else
            GetButtonName = ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).Name
            If Not String.IsNullOrEmpty(ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).FunctionSetKeyValue) Then
                GetButtonName = ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).FunctionSetKeyValue + "." + GetButtonName
            End If
        End If
    End Function

    ''' <summary>
    ''' Unlike GetButtonName, this returns the bare name without the FunctionSetKeyValue prefix, so
    ''' overflow clicks raise Click with the unqualified name.
    ''' </summary>
    Private Function GetMenuItemName(menuItem As MenuItem) As String
        Dim tagData As TagData = CType(menuItem.Tag, TagData)

        If tagData.SubIndex < 0 Then
            Return ViewModel.Buttons(tagData.Index).Name
        End If

        Return ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).Name
    End Function

    ''' <summary>
    ''' Reads the behavior from the model through the tag, so it reflects the view model at click
    ''' time rather than when the control was built.
    ''' </summary>
    Private Function GetButtonType(button As System.Windows.Controls.Button) As Enumerations.FunctionBehavior
        Dim tagData As TagData = CType(button.Tag, TagData)

        If tagData.SubIndex < 0 Then
            Return ViewModel.Buttons(tagData.Index).Behavior
        End If

        Return ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).Behavior
    End Function

    Private Function GetMenuItemType(menuItem As MenuItem) As Enumerations.FunctionBehavior
        Dim tagData As TagData = CType(menuItem.Tag, TagData)

        If tagData.SubIndex < 0 Then
            Return ViewModel.Buttons(tagData.Index).Behavior
        End If

        Return ViewModel.Buttons(tagData.Index).SubButtons(tagData.SubIndex).Behavior
    End Function

#End Region

    ''' <summary>
    ''' Only the hamburger helper's cache is cleared; the overflow helper and per-button dropdown
    ''' helpers are left as they are.
    ''' </summary>
    Friend Sub ClearLazies()
        If _hamburgerCMHelper IsNot Nothing Then _hamburgerCMHelper.ClearCache()
    End Sub
#Region "Events"

    Private Sub ButtonBar_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles Me.SizeChanged
        ' Layout is skipped while the control is shown in a designer, where the usage mode is not
        ' Runtime.
        If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Runtime Then
            ArrangeButtons()
        End If
    End Sub

    ''' <summary>
    ''' The sender is either a bar button or an overflow MenuItem, since the overflow factory also
    ''' wires its items to this handler.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim modelButton = TryCast(sender, System.Windows.Controls.Button)
            Dim modelMenuItem = TryCast(sender, MenuItem)

            Dim buttonType As Enumerations.FunctionBehavior

            If modelButton IsNot Nothing Then
                buttonType = GetButtonType(modelButton)
            ElseIf modelMenuItem IsNot Nothing Then
                buttonType = GetMenuItemType(modelMenuItem)
            End If

            ' ProgressDropDown opens a menu instead of raising Click. For an overflow MenuItem
            ' nothing happens here, because its children were already built by
            ' GenerateDynamicOverflowContextMenuItems.
            If buttonType = Enumerations.FunctionBehavior.ProgressDropDown Then
                ' Dynamisch generieren in den buttons
                If modelButton IsNot Nothing AndAlso modelButton.Tag IsNot Nothing Then
                    Dim tagData = DirectCast(modelButton.Tag, TagData)
                    ' The helper is created once per tag, and its factory raises GetMenu each time
                    ' it builds a menu. A new ArrangeButtons pass makes new tags and therefore new
                    ' helpers.
                    If tagData.DynamicContextMenuHelper Is Nothing Then
                        tagData.DynamicContextMenuHelper = New DynamicContextMenuOpenHelper(
                            Function() As ContextMenu
                                Dim contextMenu As ContextMenu = GenerateDynamicButtonContextMenuContent(GetButtonName(modelButton))
                                If contextMenu IsNot Nothing Then
                                    contextMenu.Placement = Primitives.PlacementMode.Bottom
                                    contextMenu.PlacementTarget = modelButton
                                End If

                                Return contextMenu
                            End Function, Nothing, False)
                    End If

                    tagData.DynamicContextMenuHelper.OpenIfRequired()
                End If
            Else
                ' Hier werden Buttons und MenuItems (wie [Übernehmen]) behandelt
                If _overflowCMHelper IsNot Nothing Then
                    _overflowCMHelper.Close()
                End If

                ' The bar is disabled and a render pass is pumped before Click is raised, so the
                ' disabled state is painted while handlers run and repeated clicks are blocked.
                Me.IsEnabled = False

                Tools.UIHelper.DoEvents(System.Windows.Threading.DispatcherPriority.Render)

                If modelButton IsNot Nothing Then
                    RaiseEvent Click(GetButtonName(modelButton))
                ElseIf modelMenuItem IsNot Nothing Then
                    RaiseEvent Click(GetMenuItemName(modelMenuItem))
                End If

            End If

        Finally
            ' Runs on both paths and after exceptions from Click handlers, so the bar never stays
            ' disabled; the exception itself still propagates because there is no Catch.
            Me.IsEnabled = True
        End Try
    End Sub

    Private Sub ContextMenuFunctionClick(button As Button)
        ' Pumps a render pass first so pending visual changes are drawn before the FunctionClick
        ' handlers run.
        Tools.UIHelper.DoEvents(System.Windows.Threading.DispatcherPriority.Render)
        RaiseEvent FunctionClick(button.Func, button.Name)
    End Sub

    Private Sub ContextMenuButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Tools.UIHelper.DoEvents(System.Windows.Threading.DispatcherPriority.Render)
        Dim modelButton = CType(sender, Button)
        RaiseEvent FunctionClick(modelButton.Func, modelButton.Name)
    End Sub

    ''' <summary>
    ''' Items built from GetMenu carry the Function as their Tag and have no button name, so an
    ''' empty name is sent. The overflow menu is closed first in case the item came from it.
    ''' </summary>
    Private Sub DynamicContextMenuButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Tools.UIHelper.DoEvents(System.Windows.Threading.DispatcherPriority.Render)
        If _overflowCMHelper IsNot Nothing Then _overflowCMHelper.Close()
        Dim wpfMenuItem = CType(sender, MenuItem)
        RaiseEvent FunctionClick(DirectCast(wpfMenuItem.Tag, [Function]), String.Empty)
    End Sub

    ''' <summary>
    ''' The factory runs inside the helper and reads _overflowButtons when it builds, so the content
    ''' follows the latest ArrangeButtons pass.
    ''' </summary>
    Private Sub OverflowButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles OverflowButton.Click
        If _overflowCMHelper Is Nothing Then
            _overflowCMHelper = New DynamicContextMenuOpenHelper(
                Function() As ContextMenu
                    ' We need a different contextmenu because the buttons defined for the overflowmenu miss templates.
                    Dim retVal = New ContextMenu() With {
                        .Style = UIHelper.GetResource(Of Style)(Me, "OverflowContextMenuStyle"),
                        .ItemContainerStyle = UIHelper.GetResource(Of Style)(Me, "OverflowContextMenuItemContainerStyle"),
                        .ItemTemplate = UIHelper.GetResource(Of DataTemplate)(Me, "OverflowContextMenuHierarchicalDataTemplate"),
                        .Placement = Primitives.PlacementMode.Bottom,
                        .PlacementTarget = OverflowButton
                    }
                    ' Counts down so a Nothing entry is placed only between buttons: with three
                    ' overflowed buttons, Nothing follows the first and the second.
                    Dim remainingButtons As Integer = _overflowButtons.Count

                    For Each modelButton In _overflowButtons
                        remainingButtons -= 1
                        Dim wpfMenuItem = GenerateOverflowContextMenuContent(modelButton, AddressOf Button_Click)
                        retVal.Items.Add(wpfMenuItem)
                        ' ProgressDropDown entries get their GetMenu functions as submenu children
                        ' under the overflow item.
                        If modelButton.Behavior = Enumerations.FunctionBehavior.ProgressDropDown Then
                            GenerateDynamicOverflowContextMenuItems(wpfMenuItem, GetMenuItemName(wpfMenuItem), "OverflowSubmenuItemTemplateKey")
                        End If
                        If remainingButtons > 0 Then
                            retVal.Items.Add(Nothing)
                        End If
                    Next
                    Return retVal
                End Function, Nothing, False)
        End If

        _overflowCMHelper.OpenIfRequired()
    End Sub

    ''' <summary>
    ''' The hamburger menu is loaded from a DataTemplate and bound to the same view model, so its
    ''' bindings see the bar's state. The second helper argument runs
    ''' GenerateDynamicContextMenuContentAsync synchronously through TaskHelper.RunSync.
    ''' </summary>
    Friend Sub HamburgerButton_Click(sender As Object, e As RoutedEventArgs)
        If _hamburgerCMHelper Is Nothing Then
            _hamburgerCMHelper = New DynamicContextMenuOpenHelper(
                Function() As ContextMenu
                    Dim hamburgerMenu = CType(UIHelper.GetResource(Of DataTemplate)(Me, "hamburgerContextMenuContent").LoadContent(), ContextMenu)
                    hamburgerMenu.DataContext = ViewModel
                    hamburgerMenu.PlacementTarget = HamburgerButton
                    hamburgerMenu.Placement = Primitives.PlacementMode.Bottom
                    Return hamburgerMenu
                End Function,
                Sub(menu) TaskHelper.RunSync(Function() GenerateDynamicContextMenuContentAsync()),
                False)
        End If

        _hamburgerCMHelper.OpenIfRequired()
    End Sub

#End Region
End Class

End Namespace
