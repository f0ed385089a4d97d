' Wraps an autocomplete text box in a WPF user control and connects it to a DataClassViewModel
' stored in DataContext. Assigning a model, whether through SetViewModel or a constructor, changes
' DataContext, and OnDataContextChanged then moves the subscriptions for view requests, menu
' clicks and multi-account preselection from the old model to the new one. Keyboard and focus
' events on the text box record the last key and whether the user changed the text. A later
' MoveKeyboardFocus request uses that record to decide whether to advance focus. First focus is
' given when the text box loads, or on a model change once both controls have loaded.
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.Dialogs.MultiAccount
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations


Namespace [Shared].Controls

	''' <summary>
	''' Interaction logic for DataClassControl.xaml
	''' </summary>

	Partial Class DataClassControl
		Inherits UserControl
		Implements IDataFieldControlCommon

#Region "Public Interface"

		Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
			Me.SetViewModel(vm)
		End Sub

		Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
			If vm IsNot Nothing Then
				' Autocomplete is suppressed while DataContext changes, so rebinding the text does
				' not start a lookup. A null vm leaves the current model in place, and a vm of
				' another type clears it because TryCast yields Nothing.
				AutoComplete.SupressAutoComplete = True
				ViewModel = TryCast(vm, DataClassViewModel)
				AutoComplete.SupressAutoComplete = False
			End If
		End Sub

		Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
			Return ViewModel
		End Function

#End Region

		Public Event MenuItemClicked(sender As Object, e As EventArgs(Of [Function]))

		''' <summary>
		''' Set by this control's Loaded event, while the next flag is set by the text box's own
		''' Loaded event; together they gate first focus and autocomplete.
		''' </summary>
		Private _isLoaded As Boolean = False
		Private _isAutoCompleteControlLoaded As Boolean = False

		''' <summary>
		''' Width captured at Loaded, used to pin the width while the model is in a permanent
		''' filter.
		''' </summary>
		Private _startSize As Double = 0

		Property StartSize() As Double
			Get
				Return _startSize
			End Get
			Set
				_startSize = Value
			End Set
		End Property

		''' <summary>
		''' True when the text differed from Field1.Value at focus loss, or the popup was open.
		''' GotFocus clears it, and OnMoveKeyboardFocus consumes it.
		''' </summary>
		Private _valueChangedByUser As Boolean = False
		Private _previousPressedKey As Key = Key.None
		Private _previousPressedModifiers As ModifierKeys
		Private _tempValue As Object
		Private _preSelectSearchDialogEventArgs As PreSelectSearchDialogEventArgs


		''' <summary>
		''' Reads return Nothing whenever DataContext holds something other than a
		''' DataClassViewModel.
		''' </summary>
		Property ViewModel() As DataClassViewModel
			Get
				Return TryCast(DataContext, DataClassViewModel)
			End Get
			Set
				DataContext = Value
			End Set
		End Property

		Sub New()
			InitializeComponent()

			' The text box pulls entries and recent lists through these delegates, so each lookup
			' goes to whichever model is current.
			AutoComplete.GetAutoCompleteEntriesAsyncAction = AddressOf AutoCompleteGetAutoCompleteEntriesAsync
			AutoComplete.GetRecentListAsyncAction = AddressOf AutoRecentListAsync
		End Sub

		Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usage As FieldUsage, parentViewModel As PartViewModelBase)
			' The default value comes from metadataField, or is an empty string when it is
			' Nothing.
			Me.New(partControl, metadataField, metadataField2, usage, If(metadataField Is Nothing, "", metadataField.DefaultValue), parentViewModel)
		End Sub

		Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usage As FieldUsage, defaultValue As String, parentViewModel As PartViewModelBase)
			Me.New(partControl, metadataField, metadataField2, usage, defaultValue, True, parentViewModel, False)
		End Sub

		Sub New(partControl As IPartControl, metadataField As DataPartField, metadataField2 As DataPartField, usage As FieldUsage, defaultValue As String, contextButtonVisible As Boolean, parentViewModel As PartViewModelBase, generateAutoDefaultValue As Boolean)
			Me.New()

			ViewModel = New DataClassViewModel(partControl, metadataField, metadataField2, usage, defaultValue, contextButtonVisible, parentViewModel, generateAutoDefaultValue)
		End Sub

		Private Sub AutoCompleteGetAutocompletePossible(sender As Object, e As GetAutocompletePossibleEventArgs) Handles AutoComplete.GetAutocompletePossible
			' Autocomplete is offered only once the text box has loaded, a model exists, Field1
			' allows it, and neither a dialog refresh nor a part load is in progress.
			e.IsAutocompletePossible = (_isAutoCompleteControlLoaded AndAlso ViewModel IsNot Nothing AndAlso ViewModel.Field1.IsAutocompletePossible AndAlso Not ViewModel.Field1.IsDialogRefresh AndAlso Not ViewModel.PartIsLoading)
		End Sub

		Private Sub AutoComplete_GotFocus(sender As Object, e As RoutedEventArgs) Handles AutoComplete.GotFocus
			_valueChangedByUser = False
			_previousPressedKey = Key.None
		End Sub

		Private Sub AutoComplete_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles AutoComplete.PreviewKeyDown
			_previousPressedKey = e.Key
			_previousPressedModifiers = Keyboard.Modifiers
		End Sub

		Private Sub AutoComplete_PreviewLostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs) Handles AutoComplete.PreviewLostKeyboardFocus
			'DataClassControl _must_ not catch the AutoComplete_PreviewLostKeyboardFocus event
			'if it's event was triggered by the AutoCompleteTextbox popup dialog
			If AutoComplete.IsPopupOpen Then
				_valueChangedByUser = True
				Return
			End If

			' The flag is not set while Field1 is raising its own property changes. Otherwise a
			' text differing from Field1.Value marks the event handled and writes the value to the
			' source.
			_valueChangedByUser = (ViewModel IsNot Nothing AndAlso ViewModel.Field1 IsNot Nothing AndAlso Not ViewModel.Field1.IsInPropertyChanged AndAlso ViewModel.Field1.Value <> AutoComplete.Text)

			If Not _valueChangedByUser Then
				Return
			End If

			e.Handled = True

			ViewModel.Field1.UpdateSourceValue()
		End Sub

		Private Sub AutoCompleteLoaded(sender As Object, e As RoutedEventArgs) Handles AutoComplete.Loaded
			_isAutoCompleteControlLoaded = True

			HandleHasFirstFocus()
		End Sub

		Private Function AutoCompleteGetAutoCompleteEntriesAsync(e As GetAutoCompleteEntriesEventArgs, cancellationToken As CancellationToken) As Task
			If ViewModel IsNot Nothing Then
				Return Me.ViewModel.GetAutoCompleteEntriesAsync(e, cancellationToken, Me.ViewModel.ParentViewModel)
			End If

			' Without a model, a completed task is returned so the text box gets no entries.
			Return Task.FromResult(False)
		End Function


		''' <summary>
		''' get the recent List of items
		''' </summary>
		''' <param name="dataClassInput">The data class input.</param>
		''' <param name="cancellationToken">The CancellationToken</param>
		Private Async Function AutoRecentListAsync(dataClassInput As DataClassEditInput, cancellationToken As CancellationToken) As Task(Of TempLookUpEntries)
			Return Await ViewModel.GetRecentListAsync(dataClassInput, cancellationToken, ViewModel.ParentViewModel)
		End Function


		''' <summary>
		''' Handles requests raised by both the model and Field1. UncommittedValue returns the text
		''' box's current text through the ByRef value argument.
		''' </summary>
		Private Sub OnDataFieldToView(sender As Object, e As DataFieldToViewEventArgs)
			Select Case e.Type
				Case DataFieldToViewEnum.SetKeyboardFocus
					OnSetkeyboardFocus(e.Cancel)

				Case DataFieldToViewEnum.UpdateSourceValue
					OnUpdateSourceValue(sender, New EventArgs())

				Case DataFieldToViewEnum.UncommittedValue
					OnUncommittedValue(sender, e.Value)

				Case DataFieldToViewEnum.MoveKeyboardFocus
					OnMoveKeyboardFocus(e.Cancel)
			End Select

			' Every request is marked handled, including types not listed above.
			e.Handled = True
		End Sub

		Private Sub OnSetkeyboardFocus(ByRef cancel As Boolean)
			' Skipped when focus is already inside the text box, to avoid re-entering focus
			' handling.
			If Not Me.AutoComplete.IsKeyboardFocusWithin Then
				Me.AutoComplete.ViewModel.SetFocus()
			End If
		End Sub

		Private Sub OnMoveKeyboardFocus(ByRef cancel As Boolean)
			' Focus advances only after a value change by the user, and the flag is cleared so a
			' second request does nothing.
			If Not _valueChangedByUser Then Return

			_valueChangedByUser = False

			If Me.ViewModel IsNot Nothing AndAlso Me.ViewModel.ParentViewModel IsNot Nothing AndAlso _previousPressedKey <> Key.None Then
				' Enter moves focus only when the host's MoveAfterEnter is set. Tab moves it only
				' without modifiers, so Shift+Tab, where the modifiers are Shift, does not move.
				If (Me.ViewModel.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter AndAlso _previousPressedKey = Key.Enter) OrElse (_previousPressedKey = Key.Tab AndAlso _previousPressedModifiers = ModifierKeys.None) Then
					' Queued at Input priority so the move runs after the current focus change has
					' finished.
					Me.Dispatcher.BeginInvoke(New Action(Sub() AutoComplete.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))), System.Windows.Threading.DispatcherPriority.Input, New Object() {})
				End If
			End If

			_previousPressedKey = Key.None
		End Sub

		Private Sub OnUpdateSourceValue(sender As Object, e As EventArgs)
			' Forces the Text binding to write to the model immediately, rather than waiting for
			' its normal trigger.
			Dim be As BindingExpression = Me.AutoComplete.GetBindingExpression(AutoCompleteTextBox.TextProperty)
			be.UpdateSource()
		End Sub

		Private Sub OnUncommittedValue(sender As Object, ByRef value As String)
			value = Me.AutoComplete.Text
		End Sub

		Private Sub OnDataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
			Dim oldmodel As DataClassViewModel = TryCast(e.OldValue, DataClassViewModel)

			If oldmodel IsNot Nothing Then
				' Detaching the old model keeps it from calling into this control after the swap.
				RemoveHandler oldmodel.Field1.DataFieldToViewEvent, AddressOf OnDataFieldToView
				RemoveHandler oldmodel.DataFieldToViewEvent, AddressOf OnDataFieldToView
				RemoveHandler oldmodel.MenuItemClicked, AddressOf OnRaiseMenuItemClicked
				RemoveHandler oldmodel.PreSelectSearchDialogEvent, AddressOf OnPreSelectSearchDialog
			End If

			Dim newmodel As DataClassViewModel = TryCast(e.NewValue, DataClassViewModel)

			If newmodel IsNot Nothing Then
				AddHandler newmodel.Field1.DataFieldToViewEvent, AddressOf OnDataFieldToView
				AddHandler newmodel.DataFieldToViewEvent, AddressOf OnDataFieldToView
				AddHandler newmodel.MenuItemClicked, AddressOf OnRaiseMenuItemClicked
				AddHandler newmodel.PreSelectSearchDialogEvent, AddressOf OnPreSelectSearchDialog

				' If the text box has not loaded yet, its Loaded handler performs first focus
				' instead.
				If _isLoaded AndAlso _isAutoCompleteControlLoaded Then HandleHasFirstFocus(newmodel)
			End If
		End Sub

		Private Sub DataClassControl_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles Me.SizeChanged
			' Pins the width to the loaded width while in a permanent filter. StartSize of 0, a
			' zero width at load, disables the pinning.
			If _isLoaded AndAlso ViewModel IsNot Nothing AndAlso ViewModel.InPermanentFilter AndAlso StartSize > 0 Then
				Width = StartSize
			End If
		End Sub

		Private Sub DataClassControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
			_isLoaded = True
			StartSize = ActualWidth
		End Sub

		Private Sub HandleHasFirstFocus(Optional model As DataClassViewModel = Nothing)
			model = If(model, ViewModel)

			' First focus happens once per model: HasFirstFocus must be set and DoneFirstFocus not
			' yet set.
			If model Is Nothing OrElse Not model.HasFirstFocus OrElse model.DoneFirstFocus Then Return

			Me.OnSetkeyboardFocus(False)
			model.DoneFirstFocus = True
		End Sub

		Private Sub OnRaiseMenuItemClicked(item As MenuItem, ByRef handled As Boolean)
			' Marked handled even when the item's Tag is not a Function, in which case no event is
			' raised.
			handled = True

			Dim e As EventArgs(Of [Function]) = New EventArgs(Of [Function])(TryCast(item.Tag, [Function]))

			If e.Value Is Nothing Then Return

			If ViewModel IsNot Nothing AndAlso ViewModel.ParentViewModel IsNot Nothing Then
				' The counter key combines the function's FunctionSetKeyValue and Name.
				ViewModel.ParentViewModel.Presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {e.Value.FunctionSetKeyValue}: {e.Value.Name}")
			End If

			'overwrite some functions
			If e.Value.Name = "CreateNewKey" Then
				Me.ViewModel.Field1.IsDataClassCreateKeyInput = True
			ElseIf e.Value.Name = "GenerateNewKey" Then
				' Autocomplete is switched off while the new preset is assigned, so the assignment
				' does not start a lookup. The previous setting is then restored, after the cached
				' entry for the old value has been removed.
				Dim autoCompletePossible As Boolean = Me.ViewModel.Field1.IsAutocompletePossible
				Dim valueInvariant As String = Me.ViewModel.Field1.ValueInvariant

				Me.ViewModel.DoDataDeleteFromCache(valueInvariant)
				Me.ViewModel.Field1.IsAutocompletePossible = False
				Me.ViewModel.Field1.ValueInvariant = Me.ViewModel.GetNewEntryPreset(True)
				Me.ViewModel.Field1.IsAutocompletePossible = autoCompletePossible
			End If

			RaiseEvent MenuItemClicked(Me, e)
		End Sub

		''' <summary>
		''' The image source is read from the model and converted with ImageSourceConverter. Null or
		''' UnsetValue clears the image.
		''' </summary>
		Private Sub OnFunctionButtonDataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
			Dim image As Image = TryCast(sender, Image)

			If image Is Nothing Then Return

			Dim vm As DataFieldViewModel = Me.ViewModel

			If vm Is Nothing Then
				image.Source = Nothing
				Return
			End If

			Dim source = vm.FunctionButtonImageSource

			If Not source Is Nothing AndAlso Not source Is DependencyProperty.UnsetValue Then
				image.Source = TryCast(New ImageSourceConverter().ConvertFrom(source), ImageSource)
			Else
				image.Source = Nothing
			End If
		End Sub

		''' <summary>
		''' Searches the text box's visual tree for a button whose DataContext is a ButtonInfo named
		''' ContextMenuButton. button stays Nothing when none matches.
		''' </summary>
		Public Sub OnGetButtonContextMenuControl(ByRef button As ButtonInfo)
			button = Nothing
			Dim allbuttons = UIHelper.FindAllVisualChildsByType(Of Button)(Me.AutoComplete)
			For Each btn In allbuttons
				Dim info As ButtonInfo = TryCast(btn.DataContext, ButtonInfo)
				If info IsNot Nothing AndAlso DirectCast(info, FrameworkContentElement).Name = "ContextMenuButton" Then
					button = info
					Return
				End If
			Next
		End Sub

		Private Sub OnPreSelectSearchDialog(sender As Object, e As PreSelectSearchDialogEventArgs)
			Dim asLinkIdentification As Boolean = False

			' The popup opens above the requesting control.
			Dim popup As MultiAccountSearch = New MultiAccountSearch()

			popup.PlacementTarget = e.CurrentDataClassControl
			popup.Placement = PlacementMode.Top

			' Kept in a field so the close handler can write back the chosen index. A second
			' request before closing replaces it.
			_preSelectSearchDialogEventArgs = e

			AddHandler popup.Closed, AddressOf OnPreSelectSearchDialogClosed

			popup.ViewModel = New MultiAccountSearchViewModel(
				e.Index,
				e.MultiAccountTitles)

			DataControlBase.AllowInfiniteGridSize = True

			popup.IsOpen = True
		End Sub

		Private Sub OnPreSelectSearchDialogClosed(sender As Object, e As EventArgs)
			Dim dlg = CType(sender, MultiAccountSearch)

			RemoveHandler dlg.Closed, AddressOf OnPreSelectSearchDialogClosed

			If dlg.ViewModel.CurrentItem IsNot Nothing Then
				' An index of -1 means no item was chosen.
				_preSelectSearchDialogEventArgs.Index = dlg.ViewModel.CurrentItem.Index
			Else
				_preSelectSearchDialogEventArgs.Index = -1
			End If

			' Focus returns to the text box before the caller's ClosedHandler receives the updated
			' arguments.
			Me.OnSetkeyboardFocus(False)
			_preSelectSearchDialogEventArgs.ClosedHandler.Invoke(Me, _preSelectSearchDialogEventArgs)
		End Sub

	End Class

End Namespace
