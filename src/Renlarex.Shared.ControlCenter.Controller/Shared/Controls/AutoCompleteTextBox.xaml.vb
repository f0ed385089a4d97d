' A WPF user control that pairs a text editor (AutoCompleteText1) with a combo box popup
' (ComboBox1) to offer key suggestions or a recent-entries list while the user types. Each edit
' stops the 500 ms key timer and cancels any pending request. The timer is restarted only when the
' editor has keyboard focus, suppression is off, GetAutocompletePossible agrees, and the text is
' at least Threshold characters long. When the timer elapses, TextChangedTimed runs on the
' dispatcher and calls NotifyTextboxTextChanged; the recent list is loaded through
' GetRecentListAsyncAction, and ShowEntries rebuilds the popup rows from the view model. Choosing
' a row writes its key, matchcode and second-key values into the DataClassViewModel and optionally
' pushes Text to the binding source. State shared across these handlers: the show mode, the
' cancellation source, the internal suppression flag, and the column-width array with its
' loaded-grid counter.
Imports System.Collections.ObjectModel
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Timers
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Shapes
Imports System.Windows.Threading
Imports DevExpress.Xpf.Editors
Imports Renlarex.Core.Logging
Imports Renlarex.[Shared].ControlCenter.Controller.Tools
Imports Renlarex.[Shared].RealTimeData.Common

Namespace [Shared].Controls
    Partial Friend Class AutoCompleteTextBox
        Implements IDisposable

#Region "Fields"
        'This private variable holds the internal List of Entries needed for AutoComplete
        Private _autoCompletionList As ObservableCollection(Of AutoCompleteEntry)
        Private _recentList As ObservableCollection(Of AutoCompleteEntry)
        ''' <summary>
        ''' Row limit used as maxEntries in Recent mode, set to 16 in the constructor; any further
        ''' rows become disabled "more items" rows in ShowEntries.
        ''' </summary>
        Private _recentListMaxEntries As Integer
        'This Timer creates a smaller delay for the update process and prevents flickering of the autocomplete popup
        Private _keypressTimer As System.Timers.Timer
        ''' <summary>
        ''' Widest ActualWidth seen per grid column across the popup rows. ColumnWidthCalculate
        ''' fills it and then applies it to every row so the columns line up. ShowEntries resizes it
        ''' with ReDim, which also zeroes it.
        ''' </summary>
        Private _columnDefaultWidth() As Double
        ''' <summary>
        ''' Number of item grids that have raised Loaded since ShowEntries last reset it to 0; when
        ''' it reaches ComboBox1.Items.Count, the collected widths are applied.
        ''' </summary>
        Private _index As Integer
        ''' <summary>
        ''' Which list the popup currently shows; in Recent mode row 0 is a title row, so the first
        ''' selectable row is 1.
        ''' </summary>
        Private _suggestionsShowMode As ShowEntriesMode
        ''' <summary>
        ''' Token source of the current suggestion request. CancelSuggestionsTask cancels it and
        ''' drops the reference whenever the text changes, the timer fires, focus leaves, or the
        ''' control is disposed.
        ''' </summary>
        Private _autoSuggestionsCancellationTokenSource As CancellationTokenSource
        ''' <summary>
        ''' True only while a popup selection writes text back into the editor, so the resulting
        ''' EditValueChanged does not restart the key timer.
        ''' </summary>
        Private _suppressAutoCompleteInternal As Boolean
        ''' <summary>
        ''' Recent-list parameters are filled lazily by GetRecentlistParameters and then kept. A
        ''' string left as Nothing compares equal to String.Empty in VB, so the unassigned
        ''' _dataClassFullName also counts as empty there.
        ''' </summary>
        Private _recentListFieldname As String
        Private _recentListPartname As String
        Private _dataClassFullName As String
        ''' <summary>
        ''' Passed to TextEditHelper.RegisterTextChanged on every focus change;
        ''' OnTextChangedEventHandler clears field errors only while it is True.
        ''' </summary>
        Private _isFirstKeyStroke As Boolean

#End Region

#Region "Types"

        ''' <summary>
        ''' Handlers get the current answer in IsAutocompletePossible and may set it to False to
        ''' stop the key timer from being started.
        ''' </summary>
        Public Delegate Sub GetAutocompletePossibleHandler(sender As Object, e As GetAutocompletePossibleEventArgs)

        ''' <summary>
        ''' Autocomplete lists the complete result (if any) followed by the suggestions. Recent
        ''' inserts a disabled title row at index 0.
        ''' </summary>
        Private Enum ShowEntriesMode As Integer
            Autocomplete = 0
            Recent = 1
        End Enum

        ''' <summary>
        ''' Lets the timer's Elapsed handler, which runs off the UI thread, queue TextChangedTimed
        ''' through Dispatcher.BeginInvoke.
        ''' </summary>
        Private Delegate Sub TextChangedCallback()

#End Region

#Region "C'tor"

        ''' <summary>
        ''' InitializeComponent must run before the ViewModel assignment, because the ViewModel
        ''' setter stores the value in InternalUiRoot.DataContext.
        ''' </summary>
        Public Sub New()
            ' initial with init atb in designer
            InitializeComponent()
            ViewModel = New AutoCompleteTextBoxViewModel
            _autoCompletionList = New ObservableCollection(Of AutoCompleteEntry)()
            _recentList = New ObservableCollection(Of AutoCompleteEntry)()
            _recentListMaxEntries = 16
            _recentListFieldname = String.Empty
            _recentListPartname = String.Empty
            ' The timer is created but not started; EditValueChanged starts it, and every further
            ' edit stops and restarts it. Example: keys at 0, 200 and 400 ms give a single tick
            ' near 900 ms.
            _keypressTimer = New System.Timers.Timer(500)
            AddHandler _keypressTimer.Elapsed, AddressOf OnTimedEvent

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Backed by InternalUiRoot.DataContext rather than a field, so inner bindings see the same
        ''' object. Each assignment subscribes OnSetKeyboardFocus to the new view model's
        ''' SetKeyboardFocus.
        ''' </summary>
        Public Property ViewModel As AutoCompleteTextBoxViewModel
            Get
                Return DirectCast(Me.InternalUiRoot.DataContext, AutoCompleteTextBoxViewModel)
            End Get
            Set(ByVal value As AutoCompleteTextBoxViewModel)
                Me.InternalUiRoot.DataContext = value
                AddHandler value.SetKeyboardFocus, AddressOf OnSetKeyboardFocus
            End Set
        End Property

        Private Property SuggestionsShowMode As ShowEntriesMode
            Get
                Return _suggestionsShowMode
            End Get
            Set(ByVal value As ShowEntriesMode)
                _suggestionsShowMode = value
            End Set
        End Property

        ''' <summary>
        ''' Minimum text length for requesting suggestions and for keeping an open popup. It is 1
        ''' when the DataClass has an InputMask with empty Presets; otherwise, including when
        ''' DataClass or InputMask is missing, it is Constants.AutoCompleteThreshold. Example: empty
        ''' Presets, so the first typed character already starts the timer.
        ''' </summary>
        Private ReadOnly Property Threshold As Integer
            Get

                Dim dataClassVm As DataClassViewModel
                dataClassVm = TryCast(ButtonEditDataContext, DataClassViewModel)
                'default: 
                'wenn Key nicht empfohlen, Threshold wegen wenigen Einträgen: 1
                If dataClassVm IsNot Nothing AndAlso dataClassVm.DataClass IsNot Nothing AndAlso dataClassVm.DataClass.InputMask IsNot Nothing Then
                    'explicit preset value? preset value empty and key is not a recommendation: less entries expected
                    If String.IsNullOrEmpty(dataClassVm.DataClass.InputMask.Presets) Then
                        Return 1
                    Else
                        Return Constants.AutoCompleteThreshold
                    End If
                Else
                    ' DataClass is not known, so use default
                    Return Constants.AutoCompleteThreshold
                End If
            End Get
        End Property


#Region "Database Properties"

        ''' <summary>
        ''' Defaults to True through the metadata.
        ''' </summary>
        Public Shared ReadOnly IsReadOnlyProperty As DependencyProperty = DependencyProperty.Register("IsReadOnly", GetType(Boolean), GetType(AutoCompleteTextBox), New PropertyMetadata(True))
        Public Property IsReadOnly As Boolean
            Get
                Return Me.GetValue(IsReadOnlyProperty)
            End Get
            Set(value As Boolean)
                Me.SetValue(IsReadOnlyProperty, value)
            End Set
        End Property

        Public Shared ReadOnly IsEnabledProperty As DependencyProperty = DependencyProperty.Register("IsEnabled", GetType(Boolean), GetType(AutoCompleteTextBox), New PropertyMetadata(True))
        Public Property IsEnabled As Boolean
            Get
                Return Me.GetValue(IsEnabledProperty)
            End Get
            Set(value As Boolean)
                Me.SetValue(IsEnabledProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Binds two-way by default, so a binding on Text writes edits back without an explicit
        ''' Mode. OnTextChanged runs on every value change.
        ''' </summary>
        Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(AutoCompleteTextBox), New FrameworkPropertyMetadata(String.Empty,
                                                                                                                 FrameworkPropertyMetadataOptions.BindsTwoWayByDefault,
                                                                                                                 New PropertyChangedCallback(AddressOf OnTextChanged)))

        Public Property Text As String
            Get
                Return Me.GetValue(TextProperty)
            End Get
            Set(value As String)
                Me.SetValue(TextProperty, value)
            End Set
        End Property

        'represents a setting that gets the userControl updating the SourceProperty in the bound object (MainVm) after the Textproperty was changed by an autoComplete Request
        Public Shared ReadOnly UpdateAfterTextAutoCompletedProperty As DependencyProperty = DependencyProperty.Register("UpdateAfterTextAutoCompleted", GetType(Boolean), GetType(AutoCompleteTextBox), New PropertyMetadata(False))
        Public Property UpdateAfterTextAutoCompleted As Boolean
            Get
                Return Me.GetValue(UpdateAfterTextAutoCompletedProperty)
            End Get
            Set(value As Boolean)
                Me.SetValue(UpdateAfterTextAutoCompletedProperty, value)
            End Set
        End Property

        'represents a setting whether the first item inside the autoCompletePopup control will be selected automatically, selecting the first item could result in immidiate auto completion of the input text
        Public Shared ReadOnly PreselectFirstItemInAutoCompletePopupProperty As DependencyProperty = DependencyProperty.Register("PreselectFirstItemInAutoCompletePopup", GetType(Boolean), GetType(AutoCompleteTextBox), New PropertyMetadata(True))
        ''' <summary>
        ''' Read by PreselectFirstItemIfRequired only when there are several selectable rows and no
        ''' complete result.
        ''' </summary>
        Public Property PreselectFirstItemInAutoCompletePopup As Boolean
            Get
                Return Me.GetValue(PreselectFirstItemInAutoCompletePopupProperty)
            End Get
            Set(value As Boolean)
                Me.SetValue(PreselectFirstItemInAutoCompletePopupProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Source of the DataClassViewModel used for Threshold, CustomDisplayText and writing
        ''' Matchcode1/2 and Field2. Other handlers read the view model from DataContext or
        ''' AutoCompleteText1.DataContext instead.
        ''' </summary>
        Public Shared ReadOnly ButtonEditDataContextProperty As DependencyProperty = DependencyProperty.Register("ButtonEditDataContext", GetType(Object), GetType(AutoCompleteTextBox))
        Public Property ButtonEditDataContext As Object
            Get
                Return Me.GetValue(ButtonEditDataContextProperty)
            End Get
            Set(value As Object)
                Me.SetValue(ButtonEditDataContextProperty, value)
            End Set
        End Property

        Public Shared ReadOnly ButtonEditStyleProperty As DependencyProperty = DependencyProperty.Register("ButtonEditStyle", GetType(Style), GetType(AutoCompleteTextBox))
        Public Property ButtonEditStyle As Style
            Get
                Return Me.GetValue(ButtonEditStyleProperty)
            End Get
            Set(value As Style)
                Me.SetValue(ButtonEditStyleProperty, value)
            End Set
        End Property


#End Region

        ''' <summary>
        ''' A change re-assigns the editor's value in OnDisplayTextChanged so that its displayed
        ''' text is rebuilt with the new DisplayText.
        ''' </summary>
        Public Shared ReadOnly DisplayTextProperty As DependencyProperty = DependencyProperty.Register("DisplayText", GetType(String), GetType(AutoCompleteTextBox), New FrameworkPropertyMetadata(String.Empty, AddressOf OnDisplayTextChanged))

        Public Property DisplayText As String
            Get
                Return Me.GetValue(DisplayTextProperty)
            End Get
            Set(value As String)
                Me.SetValue(DisplayTextProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' External switch. While it is True, EditValueChanged still stops the timer and cancels
        ''' requests but never restarts the timer.
        ''' </summary>
        Public Property SupressAutoComplete As Boolean


        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return ComboBox1.IsPopupOpen
            End Get
        End Property

#End Region

#Region "Events"

        Public Event GetAutocompletePossible As GetAutocompletePossibleHandler

        ''' <summary>
        ''' ByRef round trip: handlers see the caller's value, may overwrite it, and the final value
        ''' is copied back. With no handlers the value stays unchanged.
        ''' </summary>
        Private Sub RaiseEventAutocompletePossible(ByRef isPossible As Boolean)
            Dim args As New GetAutocompletePossibleEventArgs() With {.IsAutocompletePossible = isPossible}
            RaiseEvent GetAutocompletePossible(Me, args)
            isPossible = args.IsAutocompletePossible
        End Sub

        Public Event TextChanged As EventHandler


        Private Sub RaiseEventTextChanged()
            RaiseEvent TextChanged(Me, New EventArgs())
        End Sub


        ''' <summary>
        ''' Setting EditValue to "" and then back gives the editor two real value changes, so
        ''' CustomDisplayText runs again with the new DisplayText. This also raises EditValueChanged
        ''' twice, which stops the timer and cancels pending suggestions.
        ''' </summary>
        Private Shared Sub OnDisplayTextChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            Dim owner As AutoCompleteTextBox
            owner = DirectCast(d, AutoCompleteTextBox)
            Dim autoComplete = owner.AutoCompleteText1
            Dim editValue = autoComplete.EditValue
            autoComplete.EditValue = ""
            autoComplete.EditValue = editValue
        End Sub

        ''' <summary>
        ''' Clears any invalid mark on this control's Text binding before raising TextChanged, so a
        ''' new value does not keep the previous validation error.
        ''' </summary>
        Private Shared Sub OnTextChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
            Dim owner As AutoCompleteTextBox
            owner = DirectCast(d, AutoCompleteTextBox)
            System.Windows.Controls.Validation.ClearInvalid(owner.GetBindingExpression(AutoCompleteTextBox.TextProperty))
            owner.RaiseEventTextChanged()
        End Sub

#End Region

#Region "EventHandler"

        ''' <summary>
        ''' When both EditValue and DisplayText are non-empty, shows "key  |  text". Example:
        ''' EditValue "100", DisplayText "North" gives "100  |  North". If the DataClass hides its
        ''' key, only "North" is shown. Handled=True makes the editor use this text; otherwise the
        ''' default display stays.
        ''' </summary>
        Public Sub ButtonEdit_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)

            If (Not String.IsNullOrEmpty(e.EditValue)) AndAlso (Not String.IsNullOrEmpty(DisplayText)) Then
                'We have to add additional infos locally for keyfields without an InputMask, because they won't be added by the way as the displaytext would be shown
                Dim displayFieldText As String = String.Concat(e.EditValue, "  |  " & DisplayText)
                Dim dataClassVm As DataClassViewModel
                dataClassVm = TryCast(ButtonEditDataContext, DataClassViewModel)
                If dataClassVm IsNot Nothing AndAlso dataClassVm.DataClass IsNot Nothing Then
                    If Not dataClassVm.DataClass.IsKeyVisible Then
                        displayFieldText = DisplayText
                    End If
                End If
                e.DisplayText = displayFieldText
                e.Handled = True
            End If

        End Sub

        ''' <summary>
        ''' Queued at Input priority so it runs after pending dispatcher work. It activates the
        ''' enclosing document panel first, then focuses the inner PART_Editor. The caret moves to
        ''' the end only when nothing is selected, so an existing selection is kept.
        ''' </summary>
        Private Sub OnSetKeyboardFocus()
            Dispatcher.BeginInvoke(
                DispatcherPriority.Input,
                New Action(Sub()
                               Tools.UIHelper.ActivateDocumentPanel(Me)
                               Dim editorElement As UIElement
                               editorElement = Tools.UIHelper.FindVisualChildByName(Of UIElement)(Me, "PART_Editor")
                               If Not editorElement Is Nothing Then
                                   editorElement.Focus()
                                   If AutoCompleteText1.SelectionLength <= 0 Then
                                       AutoCompleteText1.CaretIndex = AutoCompleteText1.Text.Length
                                   End If
                               End If
                           End Sub)
            )
        End Sub


        Private Sub AutoCompleteText1_IsKeyboardFocusWithinChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles AutoCompleteText1.IsKeyboardFocusWithinChanged

            ' e.NewValue is True on gaining and False on losing keyboard focus within the editor;
            ' the helper gets the handler and the first-keystroke flag for that transition.
            TextEditHelper.RegisterTextChanged(DirectCast(sender, TextEdit), e.NewValue, New TextChangedEventHandler(AddressOf OnTextChangedEventHandler), _isFirstKeyStroke)
        End Sub

        ''' <summary>
        ''' On the first text change after registration, clears Field1's errors and warnings. The
        ''' flag is reset only when a view model with Field1 exists; otherwise the next change tries
        ''' again.
        ''' </summary>
        Private Sub OnTextChangedEventHandler(Sender As Object, e As TextChangedEventArgs)
            If (_isFirstKeyStroke) Then
                Dim dataClassVm As DataClassViewModel
                dataClassVm = TryCast(AutoCompleteText1.DataContext, DataClassViewModel)
                If dataClassVm IsNot Nothing AndAlso dataClassVm.Field1 IsNot Nothing Then
                    dataClassVm.Field1.ClearErrorsAndWarnings()
                    _isFirstKeyStroke = False
                End If
            End If
        End Sub


        Public Property GetAutoCompleteEntriesAsyncAction As Func(Of GetAutoCompleteEntriesEventArgs, CancellationToken, Task)

        ''' <summary>
        ''' Called by ShowRecentListSuggestionsAsync without a null check, so it must be assigned
        ''' before the recent list can be shown.
        ''' </summary>
        Public Property GetRecentListAsyncAction As Func(Of DataClassEditInput, CancellationToken, Task(Of TempLookUpEntries))

#End Region

#Region "Methodes"


        ''' <summary>
        ''' Calling it with no active source does nothing. Setting the field to Nothing means the
        ''' next request needs a new source.
        ''' </summary>
        Private Sub CancelSuggestionsTask()
            If Not _autoSuggestionsCancellationTokenSource Is Nothing Then
                _autoSuggestionsCancellationTokenSource.Cancel()
                _autoSuggestionsCancellationTokenSource = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Contains no Await, so it runs synchronously. Stopping the timer here also covers the F9
        ''' path, which calls this method directly.
        ''' </summary>
        Private Async Sub TextChangedTimed()
            _keypressTimer.Stop()

            'request the suggestions, or the recent list for empty text
            NotifyTextboxTextChanged(Nothing, Nothing)
        End Sub


        ''' <summary>
        ''' Resolves the recent-list parameters, awaits the owner's delegate with the current Text,
        ''' and stores the result in the view model. It then builds the popup in Recent mode. The
        ''' view model is updated even if the request was cancelled; only the popup rebuild is
        ''' skipped.
        ''' </summary>
        Private Async Function ShowRecentListSuggestionsAsync(cancellationToken As CancellationToken) As Task
            ' for the auto-recent list, use the existing autocompletion
            ' to avoid duplicate code.
            Dim recentListDictionary As TempLookUpEntries

            ' get parameters from the viewmodel
            ' if _recentListPartname and _recentListFieldname are empty
            ' type the same parameter from viewmodel into globals
            ' once it's done, parameter in globals will not change for other datafields
            ' except when dataClass viewmodel changes.
            GetRecentlistParameters()

            recentListDictionary = Await GetRecentListAsyncAction(New DataClassEditInput With {.RecentListFieldname = _recentListFieldname,
                      .RecentListPartname = _recentListPartname,
                      .DataClassFullName = _dataClassFullName,
                      .InputText = Me.Text}, cancellationToken)
            ViewModel.UpdateCollectionWithTempLookUp(recentListDictionary)

            ' Checked after the await, so a result that arrives after typing resumed or focus left
            ' does not reopen the popup.
            If cancellationToken.IsCancellationRequested Then
                Return
            End If

            ' Set before ShowEntries because PreselectFirstItemIfRequired, PopupOpened and
            ' ColumnWidthCalculate read the mode to skip the title row.
            SuggestionsShowMode = ShowEntriesMode.Recent
            ShowEntries(ShowEntriesMode.Recent)

        End Function

        ''' <summary>
        ''' Every edit clears stale state first: open-popup items are deselected and the popup
        ''' closes if the text fell below Threshold. The timer then stops and any request is
        ''' cancelled. Example with Threshold 3: "ab" leaves the timer stopped; "abc" restarts it,
        ''' and it fires 500 ms later unless another edit follows.
        ''' </summary>
        Private Sub AutoCompleteText1_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles AutoCompleteText1.EditValueChanged
            If ComboBox1.IsPopupOpen Then
                DeselectAllItems(ComboBox1)
                If AutoCompleteText1.Text.Length < Threshold Then
                    ComboBox1.IsPopupOpen = False
                End If
            End If
            _keypressTimer.Stop()
            CancelSuggestionsTask()
            Dim elementFocused As UIElement
            ' The keyboard-focus check keeps programmatic changes, such as binding updates or
            ' DisplayText refreshes without focus, from starting suggestions.
            elementFocused = Tools.UIHelper.FindVisualChildByName(Of UIElement)(Me, "PART_Editor")
            If elementFocused IsNot Nothing Then
                If elementFocused.IsKeyboardFocused Then
                    If Not _suppressAutoCompleteInternal AndAlso Not SupressAutoComplete Then
                        Dim isPossible As Boolean
                        ' Defaults to allowed; GetAutocompletePossible handlers may veto it.
                        isPossible = True
                        RaiseEventAutocompletePossible(isPossible)
                        If isPossible AndAlso AutoCompleteText1.Text.Length >= Threshold Then
                            _keypressTimer.Start()
                        End If
                    End If
                End If
            End If


        End Sub

        ''' <summary>
        ''' Copies a validation error added on this control onto the editor's Text binding, as a
        ''' DataErrorValidationRule error carrying the same content as a string. Removed needs no
        ''' work here; any other action throws.
        ''' </summary>
        Private Sub UserControlOnValidationError(sender As Object, e As ValidationErrorEventArgs)
            Select Case e.Action
                Case ValidationErrorEventAction.Added
                    Dim error1 As ValidationError
                    error1 = New ValidationError(New DataErrorValidationRule(), AutoCompleteText1.GetBindingExpression(TextEdit.TextProperty))
                    error1.ErrorContent = e.[Error].ErrorContent.ToString()
                    System.Windows.Controls.Validation.MarkInvalid(AutoCompleteText1.GetBindingExpression(TextEdit.TextProperty), error1)
                    Exit Select
                Case ValidationErrorEventAction.Removed

                    Exit Select
                Case Else
                    Throw New ArgumentOutOfRangeException("e.Action")
            End Select
        End Sub

        Private Sub AutoCompleteTextBox_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded

        End Sub

        ''' <summary>
        ''' Set when PreviewLostKeyboardFocus closed the popup instead of letting focus go;
        ''' LostFocus reads it and then clears it.
        ''' </summary>
        Private _wasPopupOpen As Boolean = False

        ''' <summary>
        ''' Always stops the timer and cancels pending suggestions. If focus is still inside this
        ''' control and the popup was not just closed, the event is marked handled so it does not
        ''' bubble further as a real focus loss.
        ''' </summary>
        Private Sub AutoCompleteTextBox_LostFocus(sender As Object, e As RoutedEventArgs) Handles MyBase.LostFocus
            _keypressTimer.Stop()
            CancelSuggestionsTask()
            If IsKeyboardFocusWithin Then
                If Not (_wasPopupOpen) Then
                    e.Handled = True
                End If
            End If
            _wasPopupOpen = False
        End Sub

        ''' <summary>
        ''' The first attempt to leave the editor while the popup is open only closes the popup;
        ''' Handled=True on the preview event cancels the focus change. The next attempt, with the
        ''' popup closed, moves focus normally.
        ''' </summary>
        Private Sub AutoCompleteText1_PreviewLostKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles AutoCompleteText1.PreviewLostKeyboardFocus
            If ComboBox1.IsPopupOpen Then
                ComboBox1.IsPopupOpen = False
                _wasPopupOpen = True
                _keypressTimer.Stop()
                CancelSuggestionsTask()
                e.Handled = True
            End If
        End Sub

        'fires when timer has elapsed
        Private Sub OnTimedEvent(source As Object, e As ElapsedEventArgs)
            ' System.Timers.Timer raises Elapsed on a thread-pool thread, so the timer is stopped
            ' to prevent repeats and the UI work is queued to the dispatcher.
            _keypressTimer.Stop()
            CancelSuggestionsTask()
            Dispatcher.BeginInvoke(DispatcherPriority.Normal, New TextChangedCallback(AddressOf TextChangedTimed))

        End Sub

        ''' <summary>
        ''' Fills the three fields only while at least one is empty, the part is not loading, and
        ''' the parent metadata exists; after that they are not refreshed here. Part and class names
        ''' follow "Name.PartnerId.PackageId". Example: Name "Orders", PartnerId 7, PackageId 3
        ''' gives "Orders.7.3".
        ''' </summary>
        Private Sub GetRecentlistParameters()
            If _recentListFieldname = String.Empty OrElse _recentListPartname = String.Empty OrElse _dataClassFullName = String.Empty Then
                ' load parameters from DataClassViewMOdel
                Dim dataClassVm As DataClassViewModel
                dataClassVm = TryCast(AutoCompleteText1.DataContext, DataClassViewModel)
                If dataClassVm IsNot Nothing Then
                    If Not dataClassVm.PartIsLoading Then
                        If dataClassVm.ParentViewModel IsNot Nothing AndAlso dataClassVm.ParentViewModel.Metadata IsNot Nothing Then
                            _recentListFieldname = dataClassVm.NameOriginal
                            _recentListPartname = String.Format("{0}.{1}.{2}", dataClassVm.ParentViewModel.Metadata.Name, DirectCast(dataClassVm.ParentViewModel.Metadata, PackageBase).PartnerId, DirectCast(dataClassVm.ParentViewModel.Metadata, PackageBase).PackageId)
                            _dataClassFullName = String.Format("{0}.{1}.{2}", dataClassVm.DataClass.Name, DirectCast(dataClassVm.DataClass, PackageBase).PartnerId, DirectCast(dataClassVm.DataClass, PackageBase).PackageId)
                        End If
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' Loaded handler of each row grid. It records the widest ActualWidth per column and counts
        ''' loaded grids. When the count equals the item count, every non-title row gets fixed
        ''' widths. Example: column 0 widths 40, 65 and 52 become 65 for all rows.
        ''' </summary>
        Private Sub ColumnWidthCalculate(sender As Object, e As RoutedEventArgs)
            Dim itemcount As Integer
            Dim cboxItem As ComboBoxEditItem
            Dim GridToCalc = DirectCast(sender, Grid)

            If GridToCalc.ColumnDefinitions.Count > 1 Then
                'Do not calculate col width for recently used
                If SuggestionsShowMode = ShowEntriesMode.Recent And _index = 0 Then

                Else
                    For itemcount = 0 To GridToCalc.ColumnDefinitions.Count - 1
                        If _columnDefaultWidth(itemcount) < GridToCalc.ColumnDefinitions(itemcount).ActualWidth Then _columnDefaultWidth(itemcount) = GridToCalc.ColumnDefinitions(itemcount).ActualWidth
                    Next
                End If

            End If

            _index += 1
            If _index = ComboBox1.Items.Count Then 'Ab hier kann Breite festgelegt werden

                For Each cboxItem In ComboBox1.Items
                    ' Title rows keep their natural layout and get no fixed widths.
                    If (TypeOf (cboxItem) Is AutoCompleteComboBoxTitleItem) Then

                    Else
                        GridToCalc = DirectCast(cboxItem.Content, Grid)
                        If GridToCalc.ColumnDefinitions.Count > 1 Then
                            For itemcount = 0 To GridToCalc.ColumnDefinitions.Count - 1
                                GridToCalc.ColumnDefinitions(itemcount).Width = New GridLength(_columnDefaultWidth(itemcount))
                            Next
                        End If
                    End If

                Next
            End If

        End Sub

        'Find Selected Item in ComboBox
        Private Function GetSelectedItem(cbox As ComboBoxEdit) As Integer
            ' Returns the index of the first item whose IsSelected is True, or -1 when none is.
            For Each itm As ComboBoxEditItem In cbox.Items
                If itm.IsSelected = True Then
                    GetSelectedItem = cbox.Items.IndexOf(itm)
                    Exit Function
                End If
            Next

            GetSelectedItem = -1
        End Function


        ''' <summary>
        ''' Set by EditValueChanging to whether the text really changed; cleared after a popup
        ''' selection is applied.
        ''' </summary>
        Private _modified As Boolean

        ''' <summary>
        ''' Compares old and new values as strings, treating Nothing as empty, so Nothing to "" is
        ''' not a modification. It stays False while the part is loading, and it is left untouched
        ''' when DataContext is not a DataClassViewModel.
        ''' </summary>
        Private Sub AutoCompleteText1_EditValueChanging(sender As Object, e As EditValueChangingEventArgs) Handles AutoCompleteText1.EditValueChanging
            'text can change by autocomplete, manually by user input or programatically by Me.text = xxx

            Dim dataClassVm As DataClassViewModel
            Dim newText, oldText As String

            dataClassVm = TryCast(AutoCompleteText1.DataContext, DataClassViewModel)
            If dataClassVm IsNot Nothing Then
                _modified = False
                If Not dataClassVm.PartIsLoading Then
                    oldText = If(e.OldValue Is Nothing, String.Empty, e.OldValue.ToString).ToString
                    newText = If(e.NewValue Is Nothing, String.Empty, e.NewValue.ToString).ToString
                    _modified = oldText <> newText
                End If
            End If
        End Sub

        'Enter, Tab or Cursor, shift+up|down|pageUp|pageDown bei Mehrfachauswahl in Liste lässt editValueChanging feuern, deshalb zwischenspeichern
        Private Sub AutoCompleteText1_PreviewKeyUp(sender As Object, e As KeyEventArgs) Handles AutoCompleteText1.PreviewKeyUp
            ' With an open, non-empty popup and empty text, plain Escape or F9 closes it and
            ' discards its items. With the popup closed, plain F9 on empty text requests the list
            ' at once through the timer's path, without waiting.
            If ComboBox1.IsPopupOpen AndAlso ComboBox1.Items.Count > 0 Then
                If ((e.Key = Key.Escape) Or (e.Key = Key.F9)) AndAlso (e.KeyboardDevice.Modifiers = ModifierKeys.None) Then
                    If AutoCompleteText1.Text.Length <= 0 Then
                        DeselectAllItems(ComboBox1)
                        ComboBox1.IsPopupOpen = False
                        ComboBox1.Items.Clear()
                        e.Handled = True
                    End If
                End If
            Else
                If e.Key = Key.F9 AndAlso (e.KeyboardDevice.Modifiers = ModifierKeys.None) AndAlso Not IsPopupOpen Then
                    If AutoCompleteText1.Text.Length <= 0 Then
                        'no more textinput
                        TextChangedTimed()
                        e.Handled = True
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Moves the selection through the popup while keyboard focus stays in the editor. Empty
        ''' text makes row 1 the first target, matching the title row at index 0. Down stops at the
        ''' last row. Up from the first target deselects it and leaves nothing selected. Example:
        ''' empty text with row 1 selected, Up, and no row remains selected.
        ''' </summary>
        Private Sub AutoCompleteText1_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles AutoCompleteText1.PreviewKeyDown
            If ComboBox1.IsPopupOpen AndAlso ComboBox1.Items.Count > 0 Then
                'Wenn Popup geöffnet kein noedit
                Dim selectedItem As Integer
                Dim firstItem As Integer
                selectedItem = GetSelectedItem(ComboBox1)
                firstItem = 0
                If AutoCompleteText1.Text.Length <= 0 Then
                    firstItem = 1
                End If

                If e.Key = Key.Down Then
                    If selectedItem = -1 Then
                        DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
                    Else
                        If selectedItem = ComboBox1.Items.Count - 1 Then
                            'E.KeyboardDevice cannot overwrite CTRL+k mit recht keycodes in datafield... may be below
                        Else
                            DirectCast(ComboBox1.Items(selectedItem), ComboBoxEditItem).IsSelected = False
                            selectedItem += 1
                            DirectCast(ComboBox1.Items(selectedItem), ComboBoxEditItem).IsSelected = True
                        End If
                    End If
                    ' Marking arrows handled keeps the editor from moving its caret while the
                    ' popup is being navigated.
                    e.Handled = True ' datafeld suppresses editing; but combo box need to get those cursors/pagedown
                ElseIf e.Key = Key.Up Then
                    If selectedItem = -1 Then
                        DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
                    Else
                        If selectedItem = 0 Then
                            'E.KeyboardDevice cannot overwrite CTRL+k mit recht keycodes in datafield... may be below
                        Else
                            DirectCast(ComboBox1.Items(selectedItem), ComboBoxEditItem).IsSelected = False
                            If selectedItem > firstItem Then
                                selectedItem -= 1
                                DirectCast(ComboBox1.Items(selectedItem), ComboBoxEditItem).IsSelected = True
                            End If
                        End If
                    End If
                    e.Handled = True ' datafeld suppresses editing; but combo box need to get those cursors/pagedown
                ElseIf (e.Key = Key.Enter) OrElse (e.Key = Key.Enter) OrElse (UIHelper.IsTabPressed(e)) Then
                    ' On Enter or Tab with nothing selected, the first row is selected only if the
                    ' text still equals the view model's PreviousInputText. The key is not marked
                    ' handled.
                    If selectedItem = -1 Then
                        Dim dataClassVm = DirectCast(DataContext, DataClassViewModel)
                        If (dataClassVm.PreviousInputText = Text) Then

                            DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
                        End If
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' A Recent list with exactly two items (title plus one entry) skips preselection here.
        ''' ShowEntries still calls PreselectFirstItemIfRequired after building the popup.
        ''' </summary>
        Private Sub ComboBox1_PopupOpened(sender As Object, e As EventArgs) Handles ComboBox1.PopupOpened
            If _suggestionsShowMode = ShowEntriesMode.Recent And ComboBox1.Items.Count = 2 Then
                'Do not preselect Recent List Title
            Else
                PreselectFirstItemIfRequired()
            End If
        End Sub

        ''' <summary>
        ''' A single selectable row, or a complete result, is always selected. With several rows,
        ''' the first is selected only if PreselectFirstItemInAutoCompletePopup is True. Setting
        ''' IsSelected False and then True makes it a real change even if the row was already
        ''' selected.
        ''' </summary>
        Private Sub PreselectFirstItemIfRequired()
            Dim firstItem As Integer = 0

            If SuggestionsShowMode = ShowEntriesMode.Recent Then

                firstItem = 1
            End If
            ' Example: a Recent list with the title plus one entry has Count 2 = 1 + 1, so row 1
            ' is selected.
            If ComboBox1.Items.Count = 1 + firstItem Then
                'Schon Automatisch selected
                DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
            ElseIf ViewModel.HasCompleteResult Then
                'Schon Automatisch selected
                DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
            Else
                'Hier muss manuell selected werden.
                If ComboBox1.Items.Count > 1 + firstItem Then
                    If PreselectFirstItemInAutoCompletePopup Then
                        DeselectAllItems(ComboBox1)
                        DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = False
                        DirectCast(ComboBox1.Items(firstItem), ComboBoxEditItem).IsSelected = True
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Applies the chosen row. Matchcodes and Field2 are written first. The editor text becomes
        ''' the key, or key|LokatorWert followed by LokatorKuerzel (example: "100", "5", "A" gives
        ''' "100|5A"). The popup then closes and the caret moves to the end. The early Nothing check
        ''' skips the work when no item is selected.
        ''' </summary>
        Private Sub ComboBox1_PopupContentSelectedIndexChanged(sender As Object, e As RoutedEventArgs) Handles ComboBox1.SelectedIndexChanged

            If ComboBox1.SelectedItem IsNot Nothing Then
                Dim cboxSel As AutoCompleteComboBoxEditItem
                cboxSel = DirectCast(ComboBox1.SelectedItem, AutoCompleteComboBoxEditItem)

                'Bind selected values to the DataClass
                _suppressAutoCompleteInternal = True
                Dim value2Changed As Boolean

                SetDataClassMatchcodeValue(cboxSel)
                SetDataClassExtendedValue(cboxSel, value2Changed)
                If String.IsNullOrEmpty(cboxSel.LokatorKuerzel) Then
                    AutoCompleteText1.Text = cboxSel.Keyfield1Value
                Else
                    AutoCompleteText1.Text = cboxSel.Keyfield1Value & "|" & cboxSel.LokatorWert & cboxSel.LokatorKuerzel
                End If

                ComboBox1.IsPopupOpen = False
                AutoCompleteText1.Focus()
                AutoCompleteText1.CaretIndex = AutoCompleteText1.Text.Length

                ' Pushes Text to the bound source. If Field1 ends up unchanged but Field2 changed,
                ' ValueUnattendedFinish is called so the key-change processing still runs.
                If UpdateAfterTextAutoCompleted Then
                    Dim expr As BindingExpression = BindingOperations.GetBindingExpression(Me, TextProperty)
                    If expr IsNot Nothing Then
                        Dim dataClassVm As DataClassViewModel
                        dataClassVm = DirectCast(Me.DataContext, DataClassViewModel)
                        Dim oldValue As String
                        oldValue = dataClassVm.Field1.Value
                        expr.UpdateSource()
                        'OnPropertyChanged() is executed in get of DataClassField.Value, if old- and new-value is equal there is no OnPropertyChanged() and so no OnKeyFieldChange() of DataClassField1
                        'This OnKeyFieldChange() has processing-logic e.g.: to create auto key or apply recent-key -> auto complete window
                        'This statement will fix this problem and execute "ValueUnattendedFinish" manually, what means execute "OnKeyFieldChange()" even if old- and new-value of DataClassField are the same
                        If oldValue = dataClassVm.Field1.Value And value2Changed Then
                            dataClassVm.Field1.ValueUnattendedFinish()
                        End If


                    End If
                End If
                _suppressAutoCompleteInternal = False
                ' Clearing the items ends the selection, so the handler's Nothing check stops
                ' further work on the change this raises.
                ComboBox1.Items.Clear()
                _modified = False
            End If
        End Sub

        ''' <summary>
        ''' value2Changed reports whether Field2 differed before it was overwritten. It stays False
        ''' when there is no view model or no Field2.
        ''' </summary>
        Private Sub SetDataClassExtendedValue(selectedItem As AutoCompleteComboBoxEditItem, ByRef value2Changed As Boolean)
            value2Changed = False
            Dim dataClassVm As DataClassViewModel
            dataClassVm = TryCast(ButtonEditDataContext, DataClassViewModel)
            If dataClassVm IsNot Nothing AndAlso dataClassVm.Field2 IsNot Nothing Then
                value2Changed = (Not (dataClassVm.Field2.Value = selectedItem.KeyField2Value))
                dataClassVm.Field2.Value = selectedItem.KeyField2Value
            End If


        End Sub

        ''' <summary>
        ''' Copies each matchcode value only for the Matchcode field that exists on the view model.
        ''' </summary>
        Private Sub SetDataClassMatchcodeValue(selectedItem As AutoCompleteComboBoxEditItem)
            Dim dataClassVm As DataClassViewModel = TryCast(ButtonEditDataContext, DataClassViewModel)
            If dataClassVm IsNot Nothing Then
                If dataClassVm.Matchcode1 IsNot Nothing Then
                    dataClassVm.Matchcode1.Value = selectedItem.Matchcode1Value
                End If
                If dataClassVm.Matchcode2 IsNot Nothing Then
                    dataClassVm.Matchcode2.Value = selectedItem.Matchcode2Value
                End If
            End If
        End Sub

        ''' <summary>
        ''' True only while PART_Editor has keyboard focus and the editor still shows exactly the
        ''' text a request was made for; otherwise the result is out of date.
        ''' </summary>
        Private Function IsUiUpdateNecessary(inputText As String) As Boolean
            Dim editorElement As UIElement
            editorElement = Tools.UIHelper.FindVisualChildByName(Of UIElement)(Me, "PART_Editor")
            If Not editorElement.IsKeyboardFocused OrElse AutoCompleteText1.Text <> inputText Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Rebuilds the popup from scratch. It closes the popup, clears items and the entry list,
        ''' builds entries for the mode, and then creates one combo item per entry with a Grid of
        ''' text cells and separators. Key and matchcode values are copied per item. The popup opens
        ''' only if items exist, followed by preselection. Exceptions are logged and leave whatever
        ''' was built so far.
        ''' </summary>
        Private Sub ShowEntries(showMode As ShowEntriesMode)
            Dim columnIndex As Integer
            Dim columnCount As Integer
            Dim completeKey As String
            Dim itemNumber As Integer
            Dim entry As AutoCompleteEntry
            Dim entryCount As Integer
            Dim maxEntries As Integer
            Dim dataClassVm As DataClassViewModel
            Dim titleColumns As List(Of String)
            Dim brushConverter As BrushConverter
            Dim comboItem As AutoCompleteComboBoxEditItem
            Dim itemGrid As Grid
            Dim cellBorder As Border
            Dim separatorLine As Rectangle
            Dim separatorDash As Rectangle

            Try
                completeKey = ""
                maxEntries = 10
                columnCount = 0
                entry = Nothing
                If ComboBox1.IsPopupOpen Then
                    ComboBox1.ClosePopup()
                End If
                ComboBox1.Items.Clear()
                _autoCompletionList.Clear()
                If ViewModel IsNot Nothing Then
                    ' A ColumnCount of 0 falls back to two columns: key and one text column.
                    If ViewModel.ColumnCount = 0 Then
                        columnCount = 2
                    Else
                        columnCount = ViewModel.ColumnCount
                    End If

                    If ViewModel.HasCompleteResult And showMode = ShowEntriesMode.Autocomplete Then
                        entry = New AutoCompleteEntry(ViewModel.CompleteResult.Key, ViewModel.CompleteResult.Value.TextSpalten, New String() {ViewModel.CompleteResult.Key})
                        _autoCompletionList.Add(entry)
                        entry.LokatorKuerzel = ViewModel.CompleteResult.Value.LokatorKuerzel
                        entry.LokatorWert = ViewModel.CompleteResult.Value.LokatorWert
                        completeKey = ViewModel.CompleteResult.Key
                    End If

                    If showMode = ShowEntriesMode.Autocomplete Then
                        dataClassVm = DirectCast(Me.DataContext, DataClassViewModel)
                        ' Allows 12 rows when Usage is the FieldUsage member with value 2,
                        ' otherwise 11.
                        If dataClassVm IsNot Nothing AndAlso dataClassVm.Usage = CType(2, Enumerations.FieldUsage) Then
                            maxEntries = 12
                        Else
                            maxEntries = 11
                        End If
                        If ViewModel.Suggestions IsNot Nothing Then
                            For Each suggestion As KeyValuePair(Of String, TempLookUpEntry) In ViewModel.Suggestions
                                ' Skips a suggestion with the complete result's key so that key is
                                ' not listed twice.
                                If suggestion.Key <> completeKey Then
                                    entry = New AutoCompleteEntry(suggestion.Key, suggestion.Value.TextSpalten, New String() {suggestion.Key})
                                    entry.LokatorKuerzel = suggestion.Value.LokatorKuerzel
                                    entry.LokatorWert = suggestion.Value.LokatorWert
                                    _autoCompletionList.Add(entry)
                                End If
                            Next
                        End If
                    End If

                    ' The title entry shows the RecentItems text in column 0 and single spaces in
                    ' the rest. Example: columnCount 4 gives RecentItems plus three spaces.
                    If (ViewModel.Suggestions IsNot Nothing) And (showMode = ShowEntriesMode.Recent) Then
                        titleColumns = New List(Of String)
                        titleColumns.Add(My.Resources.RecentItems)
                        For titleColumn As Integer = 1 To columnCount - 1
                            titleColumns.Add(" ")
                        Next
                        _autoCompletionList.Add(New AutoCompleteEntry(My.Resources.RecentItems, titleColumns, New String() {My.Resources.RecentItems}))
                        For Each recentItem As KeyValuePair(Of String, TempLookUpEntry) In ViewModel.Suggestions
                            _autoCompletionList.Add(New AutoCompleteEntry(recentItem.Key, recentItem.Value.TextSpalten, New String() {recentItem.Key}))
                        Next
                        maxEntries = _recentListMaxEntries
                    End If
                End If

                itemNumber = 0
                ' Without a complete result the loop goes one index past the list; that index has
                ' no entry and is skipped. When Suggestions is an empty collection, only the first
                ' entry (complete result or title) is shown. Example: no complete result and 3
                ' suggestions gives entryCount 4 and 3 rows.
                entryCount = If(ViewModel.HasCompleteResult, _autoCompletionList.Count, _autoCompletionList.Count + 1)
                If ViewModel.Suggestions IsNot Nothing AndAlso ViewModel.Suggestions.Count = 0 Then
                    entryCount = 1
                End If

                For entryIndex As Integer = 0 To entryCount - 1
                    entry = Nothing
                    If entryIndex < _autoCompletionList.Count Then
                        entry = _autoCompletionList(entryIndex)
                    End If
                    If entry Is Nothing Then
                        Continue For
                    End If

                    ' In Recent mode row 0 becomes a title item using the control template
                    ' resource.
                    If itemNumber = 0 And showMode = ShowEntriesMode.Recent Then
                        comboItem = New AutoCompleteComboBoxTitleItem(itemNumber)
                        comboItem.Template = DirectCast(ComboBox1.TryFindResource("ControlTemplate.AutoCompleteComboBoxTitleItem"), ControlTemplate)
                    Else
                        comboItem = New AutoCompleteComboBoxEditItem(itemNumber)
                    End If
                    brushConverter = New BrushConverter()
                    itemGrid = New Grid()
                    itemNumber += 1
                    itemGrid.Margin = New Thickness(-3, 0, -3, 0)
                    columnIndex = 0

                    For displayColumn As Integer = 0 To columnCount - 1
                        ' With 4 columns display column 2 is hidden; with 5 columns display column
                        ' 3 is hidden. These are the columns later copied to KeyField2Value.
                        ' Example: 5 columns show 0, 1, 2 and 4.
                        If columnCount < 4 OrElse (columnCount = 4 And Not displayColumn = 2) OrElse (columnCount = 5 And Not displayColumn = 3) Then
                            cellBorder = New Border()
                            ' The title row is disabled, not focusable and not hit-testable, so it
                            ' cannot be chosen.
                            If itemNumber = 1 And showMode = ShowEntriesMode.Recent Then
                                cellBorder.Child = New TextBlock() With {.Text = entry.DisplayColumns(displayColumn), .Style = Nothing}
                                comboItem.IsHitTestVisible = False
                                comboItem.Focusable = False
                                comboItem.IsEnabled = False
                            ElseIf itemNumber > maxEntries Then
                                cellBorder.Child = New TextBlock() With {.Text = My.Resources.MoreItems}
                                cellBorder.HorizontalAlignment = HorizontalAlignment.Center
                                comboItem.IsHitTestVisible = False
                                comboItem.Focusable = False
                                comboItem.IsEnabled = False
                            Else
                                cellBorder.Child = New TextBlock() With {.Text = entry.DisplayColumns(displayColumn)}
                            End If
                            cellBorder.UseLayoutRounding = False
                            cellBorder.BorderThickness = New Thickness(0)
                            cellBorder.BorderBrush = New SolidColorBrush(Colors.Black)
                            cellBorder.Padding = New Thickness(5)

                            ' Only rows within the limit get column definitions; "more" rows have
                            ' none, so their cells share the grid's single implicit column.
                            If itemNumber <= maxEntries Then
                                itemGrid.ColumnDefinitions.Add(New ColumnDefinition() With {.Width = New GridLength(1, GridUnitType.Auto)})
                                ' And binds tighter than Or: separators go on every Autocomplete
                                ' row, and on Recent rows after the title.
                                If showMode = ShowEntriesMode.Autocomplete Or showMode = ShowEntriesMode.Recent And itemNumber > 1 Then
                                    ' Each separator takes its own Auto column, so columnIndex
                                    ' advances apart from displayColumn. Example with 2 columns:
                                    ' cell in column 0, line in column 1, cell in column 2.
                                    If displayColumn = 1 Then
                                        separatorLine = New Rectangle()
                                        separatorLine.Fill = DirectCast(brushConverter.ConvertFrom("#FFbfbfbf"), Brush)
                                        separatorLine.VerticalAlignment = VerticalAlignment.Stretch
                                        separatorLine.Width = 1
                                        Grid.SetColumn(separatorLine, columnIndex)
                                        columnIndex += 1
                                        itemGrid.Children.Add(separatorLine)
                                        itemGrid.ColumnDefinitions.Add(New ColumnDefinition() With {.Width = New GridLength(1, GridUnitType.Auto)})
                                    ElseIf displayColumn > 1 Then
                                        separatorDash = New Rectangle()
                                        separatorDash.Fill = DirectCast(brushConverter.ConvertFrom("#FFbfbfbf"), Brush)
                                        separatorDash.HorizontalAlignment = HorizontalAlignment.Stretch
                                        separatorDash.Width = 5
                                        separatorDash.Height = 2
                                        separatorDash.Margin = New Thickness(0, 3, 0, 0)
                                        Grid.SetColumn(separatorDash, columnIndex)
                                        columnIndex += 1
                                        itemGrid.Children.Add(separatorDash)
                                        itemGrid.ColumnDefinitions.Add(New ColumnDefinition() With {.Width = New GridLength(1, GridUnitType.Auto)})
                                    End If
                                End If
                                ' Shows the new-element placeholder text in italics in the first
                                ' row when there is a complete result.
                                If itemNumber = 1 AndAlso ViewModel.HasCompleteResult AndAlso entry.DisplayColumns(displayColumn) = My.Resources.NewElementPlaceholder Then
                                    DirectCast(cellBorder.Child, TextBlock).FontFamily = New FontFamily("Segoe UI Italic")
                                End If
                                ' ReDim without Preserve zeroes the array. It ends sized to the
                                ' columns of the last row within the limit, before any Loaded
                                ' handler adds widths.
                                ReDim _columnDefaultWidth(itemGrid.ColumnDefinitions.Count - 1)
                            End If

                            Grid.SetColumn(cellBorder, columnIndex)
                            columnIndex += 1
                            itemGrid.Children.Add(cellBorder)
                        End If
                    Next

                    ' _index is reset on every row, so after the loop ColumnWidthCalculate counts
                    ' loaded grids from zero.
                    AddHandler itemGrid.Loaded, AddressOf ColumnWidthCalculate
                    _index = 0
                    comboItem.Keyfield1Value = entry.ControlContent
                    comboItem.LokatorKuerzel = entry.LokatorKuerzel
                    comboItem.LokatorWert = entry.LokatorWert
                    ' Maps display columns to matchcode and second-key values by column count.
                    ' Example with 4 columns: key, Matchcode1, KeyField2, Matchcode2. Other counts
                    ' leave these values unset.
                    Select Case columnCount
                        Case 2
                            comboItem.Matchcode1Value = entry.DisplayColumns(1)
                        Case 4
                            comboItem.Matchcode1Value = entry.DisplayColumns(1)
                            comboItem.KeyField2Value = entry.DisplayColumns(2)
                            comboItem.Matchcode2Value = entry.DisplayColumns(3)
                        Case 5
                            comboItem.Matchcode1Value = entry.DisplayColumns(2)
                            comboItem.KeyField2Value = entry.DisplayColumns(3)
                            comboItem.Matchcode2Value = entry.DisplayColumns(4)
                    End Select
                    comboItem.Content = itemGrid
                    ComboBox1.Items.Add(comboItem)
                Next

                ComboBox1.IsPopupOpen = ComboBox1.Items.Count > 0
                PreselectFirstItemIfRequired()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Clears the first selected item repeatedly until GetSelectedItem finds none, so several
        ''' selected items are all cleared.
        ''' </summary>
        Private Sub DeselectAllItems(cbox As ComboBoxEdit)
            Dim selectedIndex As Integer = GetSelectedItem(cbox)
            Do While selectedIndex >= 0
                DirectCast(cbox.Items(selectedIndex), ComboBoxEditItem).IsSelected = False
                selectedIndex = GetSelectedItem(cbox)
            Loop
        End Sub

#End Region

#Region "Dispose"

        ''' <summary>
        ''' Closes the timer and sets it to Nothing, so a second call skips it, then cancels any
        ''' pending suggestion request; disposing is not used.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not _keypressTimer Is Nothing Then
                _keypressTimer.Close()
                _keypressTimer = Nothing
            End If
            CancelSuggestionsTask()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            System.GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
