' PrimaryButtonBar turns the button models of its ButtonBarViewModel, which it keeps as its
' DataContext, into WPF buttons in ButtonStack and raises Click with a name built from the model.
' Refresh must run first to build the buttons; the property setters and both RefreshByModel
' overloads only update buttons already in the stack, finding each one by its TagData index or by
' its Name. After each build, the parent view model's hook name decides whether the saldo panel or
' the closing checkbox is shown. TextBlockTagData goes on each button's text block so that an
' unchanged state is not assigned again.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Tools

Namespace [Shared].Controls.ButtonBar2

Partial Class PrimaryButtonBar

	''' <summary>
	''' InitializeComponent has to run first so the named XAML elements exist; the new view model
	''' starts with no buttons in the stack until Refresh is called.
	''' </summary>
	Public Sub New()
		InitializeComponent()
		ViewModel = New ButtonBarViewModel(True)
	End Sub

	''' <summary>
	''' Has no field of its own: it reads and writes DataContext, so anything else placed in
	''' DataContext fails the conversion in the getter.
	''' </summary>
	Public Property ViewModel As ButtonBarViewModel
		Get
			Return Me.DataContext
		End Get
		Set(value As ButtonBarViewModel)
			Me.DataContext = value
		End Set
	End Property

	''' <summary>
	''' Carries the string from GetButtonName, either the button name or "FunctionSetKeyValue.Name".
	''' </summary>
	Public Event Click(buttonName As String)

	Public Property ParentHasData As Boolean
		Get
			Return ViewModel.ParentHasData
		End Get
		Set(value As Boolean)
			' The change check runs before the new value is stored, so the view model compares
			' against the old state, and the buttons are updated only when it reports a change.
			Dim prevState = ViewModel.DataStateHasChanged(value)
			ViewModel.ParentHasData = value
			If prevState Then
				RefreshByModel()
			End If
		End Set
	End Property

	Public Property ParentSelectionState As Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager.SelectionUnit
		Get
			Return ViewModel.ParentSelectionState
		End Get
		Set(value As ContextMenuManager.SelectionUnit)
			' Same pattern as ParentHasData: check against the old selection first, store the new
			' one, then update the existing buttons.
			Dim prevState = ViewModel.SelectionHasChanged(value)
			ViewModel.ParentSelectionState = value
			If prevState Then
				RefreshByModel()
			End If
		End Set
	End Property

	''' <summary>
	''' Rebuilds every button from scratch and wires each one to Button_Click.
	''' </summary>
	Public Sub Refresh()
		ArrangeButtons(AddressOf Button_Click)
	End Sub

	Public Sub Clear()
		ViewModel.Clear()
	End Sub

	Private Sub EnableHookedControls()
		' The saldo panel is shown only when the parent is a DataEditPartViewModel with hook name
		' "Buchungserfassung"; RefreshHookedControls relies on this visibility to decide whether
		' to fill the panel.
		If Not ViewModel Is Nothing AndAlso Not ViewModel.ParentViewModel Is Nothing AndAlso TypeOf (ViewModel.ParentViewModel) Is DataEditPartViewModel AndAlso CType(ViewModel.ParentViewModel, DataEditPartViewModel).Metadata.HookName = "Buchungserfassung" Then
			'aus Buchungserfassung
			SaldoBarStackpanel.Visibility = Visibility.Visible
		Else
			SaldoBarStackpanel.Visibility = Visibility.Collapsed
		End If
	End Sub

	Private Sub ArrangeButtons(buttonClick As RoutedEventHandler)
		' Clearing first keeps repeated Refresh calls from stacking duplicate buttons.
		Me.ButtonStack.Children.Clear()

		' When Buttons is Nothing the stack stays empty, the border keeps its previous visibility
		' and no hook runs.
		If ViewModel.Buttons IsNot Nothing Then
			Me.ButtonBarBorder.Visibility = Windows.Visibility.Visible

			' A position of 0 keeps a model out of the bar, and null entries are skipped.
			Dim filtered = ViewModel.Buttons.Where(Function(b) b IsNot Nothing AndAlso b.ButtonPosition <> 0)

			For Each modelButton In filtered.OrderBy(Function(b) b.ButtonPosition)
				Dim wpfButton = New System.Windows.Controls.Button()
				wpfButton.IsEnabled = modelButton.IsEnabled

				CreateButtonContent(modelButton, wpfButton)
				wpfButton.Width = 120
				' Index is the model's place in ViewModel.Buttons, not in the stack, because
				' filtering and sorting change the order; SubIndex -1 marks a top-level button for
				' GetButtonName.
				wpfButton.Tag = New TagData(modelButton.Func, modelButton.Index, -1)
				' RefreshByModel(modelButton) and DoHookBelegerfassung look buttons up by this
				' name.
				wpfButton.Name = modelButton.Name
				SetButtonStyle(wpfButton, modelButton)

				AddHandler wpfButton.Click, buttonClick

				If modelButton.BeginGroup Then
					' A wider left margin of 20 sets off the first button of a new group.
					wpfButton.Margin = New System.Windows.Thickness With {.Left = 20, .Top = 1, .Right = 2, .Bottom = 1}
				Else
					wpfButton.Margin = New System.Windows.Thickness With {.Left = 2, .Top = 1, .Right = 2, .Bottom = 1}
				End If

				Me.ButtonStack.Children.Add(wpfButton)
			Next

			' Collapsed buttons still count as children here, so the border stays visible even if
			' every button is hidden.
			Me.ButtonBarBorder.Visibility = If(Me.ButtonStack.Children.Count > 0, Windows.Visibility.Visible, Windows.Visibility.Collapsed)

			EnableHookedControls()


			' Runs after the stack is filled because it measures the buttons' widths and margins.
			DoHookBelegerfassung()
		End If
	End Sub

	Private Sub DoHookBelegerfassung()
		' Only for hook name "Erfassung" and only when the parent has an "IstAbschlussEndgueltig"
		' field.
		If Not ViewModel.ParentViewModel Is Nothing AndAlso TypeOf (ViewModel.ParentViewModel) Is DataEditPartViewModel AndAlso CType(ViewModel.ParentViewModel, DataEditPartViewModel).Metadata.HookName = "Erfassung" Then

			Dim chkAbschlussVM = CType(ViewModel.ParentViewModel, DataEditPartViewModel).DataFields("IstAbschlussEndgueltig")
			If chkAbschlussVM IsNot Nothing Then
				Dim width As Double = 0
				' Sums width plus both margins of every button before "Abschluss", then adds only
				' that button's left margin. Example: buttons with margins 2/2 and 20/2 give 124 +
				' 142 = 266, and Abschluss with left margin 2 puts the checkbox at 268. Without an
				' "Abschluss" button the offset is the full row width.
				For Each btn As System.Windows.Controls.Button In ButtonStack.Children
					If btn.Name <> "Abschluss" Then
						width += btn.Width
						width += btn.Margin.Left
						width += btn.Margin.Right
					Else
						width += btn.Margin.Left
						Exit For
					End If
				Next
				Canvas.SetLeft(Me.chkAbschluss, width)
				Me.chkAbschluss.DataContext = CType(chkAbschlussVM, DataFieldCheckBoxViewModel)
				Me.chkAbschluss.Content = chkAbschlussVM.Title
				' The binding has no Source, so it resolves "Visibility" against the field view
				' model just set as DataContext.
				Dim binding As New Binding
				binding.Path = New PropertyPath("Visibility")
				Me.chkAbschluss.SetBinding(UIElement.VisibilityProperty, binding)
				Me.CheckBoxBarBorder.Visibility = Visibility.Visible
			End If
		End If
	End Sub

	Private Sub CreateButtonContent(modelButton As Button, wpfButton As System.Windows.Controls.Button)
		' The existing TextBlock and ToolTip are reused when present, so refreshes update them in
		' place.
		Dim textBlock = TryCast(wpfButton.Content, TextBlock)
		If textBlock Is Nothing Then textBlock = New TextBlock()

		textBlock.Text = modelButton.ButtonTitle

		textBlock.HorizontalAlignment = Windows.HorizontalAlignment.Center
		textBlock.VerticalAlignment = Windows.VerticalAlignment.Center

		textBlock.TextWrapping = Windows.TextWrapping.NoWrap
		textBlock.TextTrimming = Windows.TextTrimming.CharacterEllipsis

		textBlock.Style = Nothing

		Dim isDataEditStammdaten = False
		If ViewModel IsNot Nothing AndAlso TypeOf (ViewModel.ParentViewModel) Is DataEditPartViewModel Then
			isDataEditStammdaten = CType(ViewModel.ParentViewModel, DataEditPartViewModel).IsDataEditStammdaten
		End If
		Dim tagData = New TextBlockTagData(modelButton.Title, modelButton.DeactivationTooltip, isDataEditStammdaten, modelButton.IsEnabled, wpfButton, modelButton)
		' The tag is replaced only when some field differs; an equal state leaves the existing Tag
		' object in place.
		If Not tagData.Equals(textBlock.Tag) Then
			textBlock.Tag = tagData
		End If


		Dim pbToolTip = TryCast(wpfButton.ToolTip, ToolTip)
		If pbToolTip Is Nothing Then pbToolTip = New System.Windows.Controls.ToolTip()

		Dim tooltipText As Object
		' WPF does not show tooltips on disabled elements by default, so ShowOnDisabled is
		' switched on. The deactivation text is used only when the button is disabled and that
		' text is non-empty.
		If Not modelButton.IsEnabled And Not String.IsNullOrEmpty(modelButton.DeactivationTooltip) Then
			' tool tip für deaktivierten button
			ToolTipService.SetIsEnabled(wpfButton, True)
			ToolTipService.SetShowOnDisabled(wpfButton, True)
			tooltipText = modelButton.DeactivationTooltip
		Else
			tooltipText = modelButton.Title
		End If

		' DEFAULT means no shortcut, so the shortcut helper runs only for a real one, before
		' tooltipText is placed in the tooltip.
		If modelButton.Func IsNot Nothing AndAlso modelButton.Func.FunctionShortcut <> Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionShortcut.DEFAULT Then
			UIHelper.AttachButtonTooltip(modelButton.Func.FunctionShortcut, tooltipText)
		End If

		pbToolTip.Content = tooltipText
		wpfButton.ToolTip = pbToolTip

		ToolTippHelper.SetEnabled(textBlock, True)
		wpfButton.Content = textBlock
	End Sub

	''' <summary>
	''' Matches by Name, and the last match wins. If no button matches, nothing changes, but the
	''' saldo panel is still refreshed.
	''' </summary>
	Public Sub RefreshByModel(modelButton As Button)
		Dim wpfButton As System.Windows.Controls.Button = Nothing
		For Each wpfButtonCandidate In Me.ButtonStack.Children
			Dim buttonTemp As System.Windows.Controls.Button = TryCast(wpfButtonCandidate, System.Windows.Controls.Button)
			If buttonTemp IsNot Nothing AndAlso buttonTemp.Name = modelButton.Name Then
				wpfButton = buttonTemp
			End If
		Next
		If wpfButton IsNot Nothing Then
			wpfButton.IsEnabled = modelButton.IsEnabled

			CreateButtonContent(modelButton, wpfButton)

			SetButtonStyle(wpfButton, modelButton)
		End If

		RefreshHookedControls()
	End Sub

	Private Sub RefreshHookedControls()
		' Fills the panel only while it is visible, that is, for the "Buchungserfassung" hook.
		If Me.SaldoBarStackpanel.Visibility = Visibility.Visible AndAlso Not ViewModel Is Nothing AndAlso (TypeOf (ViewModel.ParentViewModel) Is DataEditPartViewModel) Then
			Dim vmDf = CType(ViewModel.ParentViewModel, DataEditPartViewModel).DataFields("KontoHabenMatchcode")
			If vmDf IsNot Nothing Then
				' Matchcodes longer than 57 characters after trimming are cut: a 70-character
				' value shows its first 57 characters, with trailing spaces removed, plus " ...".
				' Shorter values are shown untrimmed.
				If vmDf.Value.TrimEnd.Length > 57 Then
					Me.HabenMatchcode.Content = vmDf.Value.Substring(0, 57).TrimEnd + " ..."
				Else
					Me.HabenMatchcode.Content = vmDf.Value
				End If
			End If
			vmDf = CType(ViewModel.ParentViewModel, DataEditPartViewModel).DataFields("KontoHabenSaldoInfo")
			If vmDf IsNot Nothing Then
				Me.HabenSaldo.Content = vmDf.Value
			End If
			vmDf = CType(ViewModel.ParentViewModel, DataEditPartViewModel).DataFields("KontoSollMatchcode")
			If vmDf IsNot Nothing Then
				If vmDf.Value.TrimEnd.Length > 57 Then
					Me.SollMatchcode.Content = vmDf.Value.Substring(0, 57).TrimEnd + " ..."
				Else
					Me.SollMatchcode.Content = vmDf.Value
				End If
			End If
			vmDf = CType(ViewModel.ParentViewModel, DataEditPartViewModel).DataFields("KontoSollSaldoInfo")
			If vmDf IsNot Nothing Then
				Me.SollSaldo.Content = vmDf.Value
			End If
		End If
	End Sub

	Private Sub SetButtonStyle(wpfButton As System.Windows.Controls.Button, modelButton As Button)
		' Highlighted buttons get the primary style and are tab stops; Normal buttons get the
		' secondary style and are skipped by Tab; any other value leaves the style and tab stop as
		' they were.
		Select Case modelButton.ButtonImportanceType
			Case ButtonImportanceType.Highlighted
				wpfButton.Style = CType(Me.FindResource("SAGE_PrimaryButtonStyle"), Style)
				wpfButton.IsTabStop = True
			Case ButtonImportanceType.Normal
				wpfButton.Style = CType(Me.FindResource("SAGE_SecondaryButtonStyle"), Style)
				wpfButton.IsTabStop = False
		End Select
		If modelButton.IsHidden Then
			wpfButton.Visibility = Visibility.Collapsed
		Else
			wpfButton.Visibility = Visibility.Visible
		End If
	End Sub

	''' <summary>
	''' Updates each existing button from the model at its Tag index and skips indexes the list no
	''' longer has: with 3 models, index 3 needs Count &gt;= 4 and is left alone. It never adds or
	''' removes buttons and does not rerun the hooks.
	''' </summary>
	Private Sub RefreshByModel()
		For Each wpfButton As System.Windows.Controls.Button In Me.ButtonStack.Children
			If ViewModel.Buttons.Count >= CType(wpfButton.Tag, TagData).Index + 1 Then
				Dim modelButton As Button = ViewModel.Buttons(CType(wpfButton.Tag, TagData).Index)

				wpfButton.IsEnabled = modelButton.IsEnabled

				CreateButtonContent(modelButton, wpfButton)

				SetButtonStyle(wpfButton, modelButton)
			End If
		Next
	End Sub

	Private Sub ButtonBar_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
	End Sub

	Private Sub ButtonBar_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs) Handles Me.SizeChanged
	End Sub

	Private Sub Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
		Try
			' Disabling the whole bar blocks a second click while the handlers run, and DoEvents
			' at Render priority lets the disabled look be drawn first, since the handlers run
			' synchronously; Finally re-enables the bar even if a handler throws.
			Me.IsEnabled = False
			UIHelper.DoEvents(DispatcherPriority.Render)

			Dim button As System.Windows.Controls.Button = CType(sender, System.Windows.Controls.Button)
			RaiseEvent Click(GetButtonName(button))
		Finally
			Me.IsEnabled = True
		End Try
	End Sub

	Private Function GetButtonName(button As System.Windows.Controls.Button) As String
		Dim tag As TagData = CType(button.Tag, TagData)
		Dim action As String = String.Empty

		' Buttons built by ArrangeButtons always carry SubIndex -1, so they take this branch. A
		' key value "Set1" and name "Save" give "Set1.Save".
		If tag.SubIndex < 0 Then
			action = ViewModel.Buttons(tag.Index).Name

			If Not String.IsNullOrEmpty(ViewModel.Buttons(tag.Index).FunctionSetKeyValue) Then
				action = ViewModel.Buttons(tag.Index).FunctionSetKeyValue + "." + action
			End If

		Else
			action = ViewModel.Buttons(tag.Index).SubButtons(tag.SubIndex).Name

			If Not String.IsNullOrEmpty(ViewModel.Buttons(tag.Index).SubButtons(tag.SubIndex).FunctionSetKeyValue) Then
				action = ViewModel.Buttons(tag.Index).SubButtons(tag.SubIndex).FunctionSetKeyValue + "." + action
			End If
		End If

		Return action
	End Function
End Class

' Used for easier comparing when setting up the button
Class TextBlockTagData
	''' <summary>
	''' Holds every input that shapes a button's text block and tooltip, so CreateButtonContent can
	''' compare the old state with the new one in one call.
	''' </summary>
	Public Sub New(tooltipText As String, deactivationTooltipText As String, isDataEditStammdaten As Boolean, isEnabled As [Boolean], wpfButton As System.Windows.Controls.Button, modelButton As Button)
		_tooltipText = tooltipText
		_deactivationTooltipText = deactivationTooltipText
		_isDataEditStammdaten = isDataEditStammdaten
		_isEnabled = isEnabled
		_wpfButton = wpfButton
		_modelButton = modelButton
	End Sub

	Public Property TooltipText() As String
		Get
			Return _tooltipText
		End Get
		Set
			_tooltipText = Value
		End Set
	End Property
	Private _tooltipText As String

	Public Property DeactivationTooltipText() As String
		Get
			Return _deactivationTooltipText
		End Get
		Set
			_deactivationTooltipText = Value
		End Set
	End Property
	Private _deactivationTooltipText As String

	Public Property IsDataEditStammdaten() As Boolean
		Get
			Return _isDataEditStammdaten
		End Get
		Set
			_isDataEditStammdaten = Value
		End Set
	End Property
	Private _isDataEditStammdaten As Boolean

	Public Property IsEnabled() As [Boolean]
		Get
			Return _isEnabled
		End Get
		Set
			_isEnabled = Value
		End Set
	End Property
	Private _isEnabled As [Boolean]

	Public Property WpfButton() As System.Windows.Controls.Button
		Get
			Return _wpfButton
		End Get
		Set
			_wpfButton = Value
		End Set
	End Property
	Private _wpfButton As System.Windows.Controls.Button

	Public Property ModelButton() As Button
		Get
			Return _modelButton
		End Get
		Set
			_modelButton = Value
		End Set
	End Property
	Private _modelButton As Button


	Protected Overloads Function Equals(other As TextBlockTagData) As Boolean
		' Strings and flags are compared by value, and the two buttons by identity.
		Return (String.Equals(_tooltipText, other._tooltipText) AndAlso String.Equals(_deactivationTooltipText, other._deactivationTooltipText) AndAlso _isDataEditStammdaten.Equals(other._isDataEditStammdaten) AndAlso _isEnabled.Equals(other._isEnabled) AndAlso ReferenceEquals(_wpfButton, other._wpfButton) AndAlso ReferenceEquals(_modelButton, other._modelButton))
	End Function

	Public Overrides Function Equals(obj As Object) As Boolean
		If ReferenceEquals(Nothing, obj) Then
			Return False
		End If
		If ReferenceEquals(Me, obj) Then
			Return True
		End If
		If obj.[GetType]() IsNot Me.[GetType]() Then
			Return False
		End If
		Return Equals(DirectCast(obj, TextBlockTagData))
	End Function

	Public Overrides Function GetHashCode() As Integer
		' A single constant hash keeps every pair of instances that Equals calls equal on the same
		' hash code.
		Return 0
	End Function
End Class
End Namespace
