' A DevExpress ComboBoxEdit subclass runs debounced autocomplete for data-class fields inside grid
' cells, for both part (multi-edit) columns and list columns. Typing restarts a DispatcherTimer.
' When it ticks with enough characters and a focused edit box, the query command runs with a
' DataClassEditInput carrying filter values and recent-list names taken from the cell's column and
' row view models. Results come back through ItemsSource, usually a DataClassLookup, and its
' collection changes drive single-item preselection and opening the popup. Key handlers then
' resolve Tab/Enter to a lookup entry and hand it to the DataClassEditStrategy, with _selectedItem
' and _suppressRecentlist as state shared by the popup, keyboard and selection handlers.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls
Friend Class DataClassEdit
    Inherits ComboBoxEdit


#Region "Members/Construction"
    ''' <summary>
    ''' Default for AutoCompleteChars: the text must be strictly longer than this before the timer
    ''' starts, so with 2 the third character arms it. The value is copied into the metadata once
    ''' when the dependency property is registered.
    ''' </summary>
    Private Shared Property _threshold As Integer = 2
    ''' <summary>
    ''' Can be lowered for one instance through SetCurrentValue in OnPropertyChanged, depending on
    ''' the cell's data class.
    ''' </summary>
    Public Shared ReadOnly AutoCompleteCharsProperty As DependencyProperty = DependencyProperty.Register("AutoCompleteChars", GetType(Integer), GetType(DataClassEdit), New FrameworkPropertyMetadata(_threshold))


    ''' <summary>
    ''' Delay in milliseconds between the last keystroke and the query; it is copied into the timer
    ''' interval each time typing restarts the timer.
    ''' </summary>
    Public Shared ReadOnly AutoCompleteDelayProperty As DependencyProperty = DependencyProperty.Register("AutoCompleteDelay", GetType(Integer), GetType(DataClassEdit), New FrameworkPropertyMetadata(Constants.AutoCompleteDelayTime))


    ''' <summary>
    ''' The editor only executes this command and ignores any outcome; the popup reacts solely to
    ''' ItemsSource changes handled in OnItemsChanged.
    ''' </summary>
    Public Shared ReadOnly QueryAutoCompleteCommandProperty As DependencyProperty = DependencyProperty.Register("QueryAutoCompleteCommand", GetType(ICommand), GetType(DataClassEdit), New FrameworkPropertyMetadata(Nothing))
    ''' <summary>
    ''' Registered read-only, so only code holding this private key (the class's own setter) can
    ''' assign the command, while bindings can still read it.
    ''' </summary>
    Private Shared ReadOnly SearchDataClassCommandPropertyKey As DependencyPropertyKey = DependencyProperty.RegisterReadOnly("SearchDataClassCommand", GetType(ICommand), GetType(DataClassEdit), New FrameworkPropertyMetadata(Nothing))
    ''' <summary>Data class search command</summary>
    Public Shared ReadOnly SearchDataClassCommandProperty As DependencyProperty = SearchDataClassCommandPropertyKey.DependencyProperty

    ''' <summary>
    ''' Debounce timer for typing; it is stopped on every text change, on every tick and on focus
    ''' loss, so a burst of keystrokes leads to a single tick.
    ''' </summary>
    Private ReadOnly _delayTimer As DispatcherTimer
    ''' <summary>
    ''' The entry that was picked in the popup or preselected as the only result; Tab/Enter handling
    ''' consults it to choose what to commit. It is cleared at or below the threshold, on Escape/F9
    ''' close, and when the popup selection is not exactly one item.
    ''' </summary>
    Private _selectedItem As Object
    ''' <summary>
    ''' When True, OnItemsChanged leaves the popup closed; it is set after a Cancel close or short
    ''' text, and reset when typing passes the threshold or F9 queries explicitly.
    ''' </summary>
    Private _suppressRecentlist As Boolean
    ''' <summary>
    ''' Empty until GetRecentlistParameters fills it on the first query; once both names are
    ''' non-empty they are kept for the life of this editor.
    ''' </summary>
    Private _recentListFieldname As String
    Private _recentListPartname As String
    ''' <summary>
    ''' Data class as name.partner.package, or the list column's data class key; set together with
    ''' the recent-list names and sent with each query.
    ''' </summary>
    Private _dataClassFullName As String

    ''' <summary>
    ''' Runs once per type before the first instance and calls the settings type's registration.
    ''' </summary>
    Shared Sub New()
        DataClassEditSettings.RegisterEditor()
    End Sub

    'Needed to avoid deployment of all assemblies referenced by the application.
    'ComboBoxEdit's dependencies will be loaded due to the specified editor settings' type.
    Public Sub New()
        _selectedItem = Nothing
        ' The interval is refreshed from AutoCompleteDelay each time the timer starts.
        ' Background priority lets the tick run after pending input and rendering.
        _delayTimer = New DispatcherTimer(DispatcherPriority.Background) With { _
         .Interval = TimeSpan.FromMilliseconds(AutoCompleteDelay) _
        }
        ' The tick is the only path from typing to QueryAutoCompleteInternal; its handler stops
        ' the timer, so each start produces at most one tick.
        AddHandler _delayTimer.Tick, AddressOf OnDelayTimerTick


        'Initializes commands
        SearchDataClassCommand = New DelegateCommand(AddressOf OnSearchDataClassCommand, AddressOf CanExecuteOnSearchDataClassCommand)

        ' Empty strings mark the recent-list parameters as not yet collected.
        _recentListFieldname = String.Empty
        _recentListPartname = String.Empty

        ' An empty null text is shown, so a cell without a value displays nothing.
        Me.NullText = ""
        Me.ShowNullText = True
        _suppressRecentlist = False
    End Sub

    ''' <summary>
    ''' The text must be longer than this to start the timer, and OnDelayTimerTick skips lengths
    ''' from 1 up to this value.
    ''' </summary>
    Public Property AutoCompleteChars() As Integer
        Get
            Dim customValue As Integer
            customValue = CInt(GetValue(AutoCompleteCharsProperty))
            Return customValue
        End Get
        Set(ByVal value As Integer)
            SetValue(AutoCompleteCharsProperty, value)
        End Set
    End Property
    Public Property AutoCompleteDelay() As Integer
        Get
            Return CInt(GetValue(AutoCompleteDelayProperty))
        End Get
        Set(ByVal value As Integer)
            SetValue(AutoCompleteDelayProperty, value)
        End Set
    End Property
    Public Property QueryAutoCompleteCommand() As ICommand
        Get
            Return DirectCast(GetValue(QueryAutoCompleteCommandProperty), ICommand)
        End Get
        Set(ByVal value As ICommand)
            SetValue(QueryAutoCompleteCommandProperty, value)
        End Set
    End Property


    ''' <summary>
    ''' The setter writes through the private key because the public dependency property is
    ''' read-only.
    ''' </summary>
    Public Property SearchDataClassCommand() As ICommand
        Get
            Return DirectCast(GetValue(SearchDataClassCommandProperty), ICommand)
        End Get
        Set(ByVal value As ICommand)
            SetValue(SearchDataClassCommandPropertyKey, value)
        End Set
    End Property
#End Region

#Region "Methods"


    ''' <summary>
    ''' Writes the second field of the resolved data-class view model and reports through
    ''' valueChanged whether it differed; with no view model or field, nothing is written and
    ''' valueChanged stays False.
    ''' </summary>
    Public Sub SetDataClassExtendedKeyValue(ByVal value As String, ByRef valueChanged As Boolean)
        valueChanged = False
        Dim dataClassVM As DataClassViewModel = GetDataClassVmFromParent()

        If Not dataClassVM Is Nothing AndAlso Not dataClassVM.Field2 Is Nothing Then
            ' Compared before assigning, so the flag reflects the old value: an old value of "A"
            ' and a new value of "A" give False, yet the assignment still runs.
            valueChanged = dataClassVM.Field2.Value <> value
            dataClassVM.Field2.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as SetDataClassExtendedKeyValue, targeting the first match code.
    ''' </summary>
    Public Sub SetDataClassMatchcode(ByVal value As String, ByRef valueChanged As Boolean)
        valueChanged = False
        Dim dataClassVM As DataClassViewModel = GetDataClassVmFromParent()

        If Not dataClassVM Is Nothing AndAlso Not dataClassVM.Matchcode1 Is Nothing Then
            valueChanged = dataClassVM.Matchcode1.Value <> value
            dataClassVM.Matchcode1.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, targeting the second match code.
    ''' </summary>
    Public Sub SetDataClassExtendedMatchcode(ByVal value As String, ByRef valueChanged As Boolean)
        valueChanged = False
        Dim dataClassVM As DataClassViewModel = GetDataClassVmFromParent()

        If Not dataClassVM Is Nothing AndAlso Not dataClassVM.Matchcode2 Is Nothing Then
            valueChanged = dataClassVM.Matchcode2.Value <> value
            dataClassVM.Matchcode2.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Resolves this cell's data-class view model: for part columns from the grid's current row and
    ''' the column name, otherwise from a list column. Returns Nothing when the view isn't a
    ''' TableView or neither column type matches.
    ''' </summary>
    Private Function GetDataClassVmFromParent() As DataClassViewModel
        Dim dataClassVM As DataClassViewModel = Nothing
        ' DataContext must be GridCellData here; the DirectCast throws for any other non-null
        ' type.
        Dim gridCellData As GridCellData = DirectCast(DataContext, GridCellData)
        Dim tableView As TableView = TryCast(gridCellData.View, TableView)

        If Not tableView Is Nothing Then
            Dim mdCol As ColumnViewModel = TryCast(gridCellData.Column.DataContext, ColumnViewModel)
            ' Takes the grid's current item rather than this cell's own row, so the result belongs
            ' to whichever row is current.
            Dim mdRow As RowViewModel = TryCast(tableView.DataControl.CurrentItem, RowViewModel)
            If mdCol IsNot Nothing AndAlso mdRow IsNot Nothing Then
                dataClassVM = mdRow.TryFindDataClassEditorViewModel(mdCol.Name)
            Else
                ' Also reached when a part column is found but the current row isn't a
                ' RowViewModel; the list-column cast is then tried on the same context.
                Dim listCol As List.View.ListColumnViewModel = TryCast(gridCellData.Column.DataContext, List.View.ListColumnViewModel)
                If listCol IsNot Nothing Then
                    dataClassVM = listCol.GetDataClassViewModel
                End If
            End If
        End If

        Return dataClassVM
    End Function
    ''' <summary> Collect reciprocal field from the multiedit </summary>
    Private Sub GetRecentlistParameters()
        Dim gridCellData As GridCellData = DirectCast(DataContext, GridCellData)
        Dim tableView As TableView = TryCast(gridCellData.View, TableView)
        ' Runs while either name is still empty, so a column that yields only one name is looked
        ' up again on every query.
        If (_recentListFieldname = String.Empty) Or (_recentListPartname = String.Empty) Then
            If tableView IsNot Nothing Then
                Dim mdCol As ColumnViewModel = TryCast(gridCellData.Column.DataContext, ColumnViewModel)
                Dim listCol As List.View.ListColumnViewModel = TryCast(gridCellData.Column.DataContext, List.View.ListColumnViewModel)
                If Not mdCol Is Nothing Then
                    _recentListFieldname = mdCol.Name
                    If Not mdCol.ParentViewModel Is Nothing Then

                        If Not mdCol.ParentViewModel.Metadata Is Nothing Then
                            ' The part name defaults to the parent metadata as
                            ' name.partner.package, so a part named P with partner 1 and package 2
                            ' gives "P.1.2"; a multi-edit part replaces it.
                            _recentListPartname = $"{mdCol.ParentViewModel.Metadata.Name}.{mdCol.ParentViewModel.Metadata.PartnerId}.{mdCol.ParentViewModel.Metadata.PackageId}"
                            If Not mdCol.MultiEditViewModel Is Nothing AndAlso Not mdCol.MultiEditViewModel.Part Is Nothing Then
                                _recentListPartname = $"{mdCol.MultiEditViewModel.Part.Name}.{mdCol.MultiEditViewModel.Part.PartnerId}.{mdCol.MultiEditViewModel.Part.PackageId}"
                            End If
                        End If

                        ' The data class name is taken only when a parent view model exists,
                        ' because this check sits inside that one.
                        If Not mdCol.DataClass Is Nothing Then
                            _dataClassFullName = $"{mdCol.DataClass.Name}.{mdCol.DataClass.PartnerId}.{mdCol.DataClass.PackageId}"
                        End If
                    End If
                ElseIf Not listCol Is Nothing Then
                    ' List columns provide ready-made key values instead of building the dotted
                    ' names.
                    _recentListFieldname = listCol.Name
                    If Not listCol.EditPart Is Nothing Then
                        If Not listCol.EditPart Is Nothing Then
                            _recentListPartname = listCol.EditPart.KeyValue
                        End If
                        If Not listCol.DataClass Is Nothing Then
                            _dataClassFullName = listCol.DataClass.KeyValue
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing when the edit strategy has another type; CreateEditStrategy returns a
    ''' DataClassEditStrategy, so this cast normally succeeds.
    ''' </summary>
    Private ReadOnly Property AutoCompleteEditStrategy() As DataClassEditStrategy
        Get
            Return TryCast(EditStrategy, DataClassEditStrategy)
        End Get
    End Property

    ''' <summary>
    ''' An IList gives its Count directly, any other enumerable is enumerated fully, and Nothing or
    ''' a non-enumerable gives 0.
    ''' </summary>
    Private Function GetItemCount() As Integer
        Dim list As IList = TryCast(ItemsSource, IList)
        If list IsNot Nothing Then
            Return list.Count
        End If

        Dim enumerable As IEnumerable = TryCast(ItemsSource, IEnumerable)
        If enumerable IsNot Nothing Then
            Return enumerable.Cast(Of Object)().Count()
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Preselects the only real result. With an empty edit box the first entry is treated as a
    ''' no-value placeholder and skipped, so one real result means Count = 2 and index 1; otherwise
    ''' Count = 1 and index 0.
    ''' </summary>
    Private Sub SelectSingleItem()
        Dim list As System.Collections.IList = TryCast(ItemsSource, System.Collections.IList)

        Dim suppressNoValue As Integer = 0
        If Not Me.EditBox Is Nothing AndAlso Me.EditBox.Text.Length <= 0 Then
            suppressNoValue = 1
        End If

        ' Cleared first, so any count other than the single-result case leaves nothing
        ' preselected.
        _selectedItem = Nothing
        ' DataClassLookup is tried only when ItemsSource isn't an IList.
        If list Is Nothing Then
            Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)

            If Not auto Is Nothing AndAlso auto.Count = (1 + suppressNoValue) Then
                _selectedItem = auto(0 + suppressNoValue)
            End If
        ElseIf (list IsNot Nothing) AndAlso (list.Count = (1 + suppressNoValue)) Then
            _selectedItem = list(0 + suppressNoValue)
        End If
    End Sub

    ''' <summary>
    ''' Intercepts two property changes before the base sees them: ItemsSource, to move the
    ''' collection-change subscription, and DataContext, to take the null value and autocomplete
    ''' threshold from the cell's data-class view model.
    ''' </summary>
    Protected Overrides Sub OnPropertyChanged(ByVal e As DependencyPropertyChangedEventArgs)
        If Object.Equals(e.Property, LookUpEditBase.ItemsSourceProperty) Then
            OnItemsSourceChanged(TryCast(e.OldValue, IEnumerable), TryCast(e.NewValue, IEnumerable))
        End If

        If Object.Equals(e.Property, FrameworkElement.DataContextProperty) Then
            If Not DataContext Is Nothing Then
                Dim cellData As EditGridCellData = TryCast(DataContext, EditGridCellData)
                Dim dataClassVM As DataClassViewModel = Nothing

                If cellData IsNot Nothing Then
                    Dim columnVM As ColumnViewModel = TryCast(cellData.Column.DataContext, ColumnViewModel)
                    If Not columnVM Is Nothing Then
                        ' With no bound row object there is nothing to look up, so a view model is
                        ' created from the column instead.
                        If cellData.RowData.Row Is Nothing Then
                            dataClassVM = columnVM.CreateDataClassViewModel(False)
                        Else
                            dataClassVM = GetDataClassViewModel(columnVM.Name)
                        End If
                    Else
                        Dim listColumnVM As List.View.ListColumnViewModel = TryCast(cellData.Column.DataContext, List.View.ListColumnViewModel)
                        If Not listColumnVM Is Nothing Then
                            dataClassVM = listColumnVM.GetDataClassViewModel
                        End If
                    End If
                    If Not dataClassVM Is Nothing Then
                        NullValue = dataClassVM.NullValue
                        If Not dataClassVM.DataClass Is Nothing Then
                            ' For this one data class key the threshold drops to 1 whatever its
                            ' input mask says.
                            If dataClassVM.DataClass.KeyValue.Equals("clsKundeLieferant.Sage.System", StringComparison.OrdinalIgnoreCase) Then
                                ' Lowering the threshold to 1 here affects only this editor.
                                SetCurrentValue(AutoCompleteCharsProperty, 1)
                            Else
                                If Not dataClassVM.DataClass.InputMask Is Nothing Then
                                    ' Also 1 when the input mask has no presets; in every other
                                    ' case the registered default of AutoCompleteChars stays.
                                    If String.IsNullOrEmpty(dataClassVM.DataClass.InputMask.Presets) Then
                                        SetCurrentValue(AutoCompleteCharsProperty, 1)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The base call comes last, so every property change still reaches ComboBoxEdit.
        MyBase.OnPropertyChanged(e)
    End Sub

    ''' <summary>
    ''' Moves the CollectionChanged subscription from the old source to the new one so only the
    ''' current list drives the popup, then reacts as if the items had changed.
    ''' </summary>
    Private Sub OnItemsSourceChanged(ByVal oldValue As IEnumerable, ByVal newValue As IEnumerable)
        Dim oldCollection As Specialized.INotifyCollectionChanged = TryCast(oldValue, Specialized.INotifyCollectionChanged)
        If oldCollection IsNot Nothing Then
            RemoveHandler oldCollection.CollectionChanged, AddressOf OnItemsSourceCollectionChanged
        End If
        Dim newCollection As Specialized.INotifyCollectionChanged = TryCast(newValue, Specialized.INotifyCollectionChanged)
        If newCollection IsNot Nothing Then
            AddHandler newCollection.CollectionChanged, AddressOf OnItemsSourceCollectionChanged
        End If
        OnItemsChanged()
    End Sub

    Private Sub OnItemsSourceCollectionChanged(ByVal sender As Object, ByVal e As Specialized.NotifyCollectionChangedEventArgs)
        OnItemsChanged()
    End Sub

    ''' <summary>
    ''' Does nothing unless the edit box has keyboard focus. An empty result closes an open popup;
    ''' otherwise the single-item preselection runs and the popup opens unless suppressed.
    ''' </summary>
    Private Sub OnItemsChanged()
        If Not (IsEditBoxFocused()) Then
            Return
        End If

        Dim itemCount As Integer = GetItemCount()
        If itemCount = 0 Then
            If IsPopupOpen Then
                ' If PopupClosed is raised with Cancel, that handler also sets
                ' _suppressRecentlist.
                ClosePopup(PopupCloseMode.Cancel)
            End If
            Return
        End If

        SelectSingleItem()

        If Not Me.IsPopupOpen And Not _suppressRecentlist Then
            ShowPopup()
        End If
    End Sub

    ''' <summary>
    ''' Builds and executes the query input. Filter values come from row metadata only when a bound
    ''' RowViewModel exists; with no bound row, non-empty typed text is first written into the cell
    ''' value.
    ''' </summary>
    Private Sub QueryAutoCompleteInternal(ByVal inputText As String)
        Dim selectedCommand As ICommand = Me.QueryAutoCompleteCommand
        If Not selectedCommand Is Nothing AndAlso selectedCommand.CanExecute(inputText) Then
            Dim dataClassFilterValues As String = String.Empty
            If Not Me.DataContext Is Nothing Then
                ' From here on the DataContext is expected to be EditGridCellData.
                Dim cellData As EditGridCellData = TryCast(DataContext, EditGridCellData)
                If Not String.IsNullOrEmpty(inputText) Then
                    If cellData.RowData.Row Is Nothing Then
                        ' Without a bound row the typed text is stored as the cell value before
                        ' the lookup runs.
                        cellData.Value = inputText
                    End If
                End If
                If Not cellData.RowData.Row Is Nothing Then
                    Dim mdRow As RowViewModel = TryCast(cellData.RowData.Row, RowViewModel)
                    If Not mdRow Is Nothing Then
                        Dim metadataFilterValues As String = mdRow.Metadata.DataClassFilterValues
                        dataClassFilterValues = DataClassHelper.GetDataClassFilterValues(metadataFilterValues, mdRow)
                    End If
                End If
            End If

            'Collect table and column from parent multiedit
            GetRecentlistParameters()
            ' Usage is read through DataClassUsage, which resolves the view model again from the
            ' DataContext.
            selectedCommand.Execute(New DataClassEditInput() With {
                 .InputText = inputText,
                 .Usage = Me.DataClassUsage,
                .DataClassFilterValues = dataClassFilterValues,
                .RecentListPartname = _recentListPartname,
                .RecentListFieldname = _recentListFieldname,
                .DataClassFullName = _dataClassFullName
            })
        End If
    End Sub

    ''' <summary>
    ''' Stops the timer so it fires once per start, and cancels any running lookup before a new one
    ''' can start.
    ''' </summary>
    Private Sub OnDelayTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        _delayTimer.[Stop]()

        Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)
        If Not auto Is Nothing Then
            auto.CancelAutoCompleteTask()
        End If

        'Do not query if there is no text.
        If EditBox.Text Is Nothing Then
            Return
        ElseIf EditBox.Text.Length <= AutoCompleteChars And EditBox.Text.Length > 0 Then
            Return '0 chars work without filter (nulltext or input[0])
        End If

        ' Focus may have moved during the delay; in that case no query is sent.
        If IsEditBoxFocused() Then
            QueryAutoCompleteInternal(EditBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Provides the strategy that AutoCompleteEditStrategy casts to when committing lookup entries.
    ''' </summary>
    Protected Overrides Function CreateEditStrategy() As EditStrategyBase
        Return New DataClassEditStrategy(Me)
    End Function

    ''' <summary>
    ''' Each keystroke first cancels the pending timer and the running lookup, so an older lookup is
    ''' abandoned before the base processes the new text.
    ''' </summary>
    Protected Overrides Sub OnEditBoxTextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs)
        _delayTimer.[Stop]()

        Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)
        If Not auto Is Nothing Then
            auto.CancelAutoCompleteTask()
        End If

        MyBase.OnEditBoxTextChanged(sender, e)

        ' Above the threshold the timer restarts with the current delay. At or below it the
        ' selection is dropped, the popup closes and reopening stays suppressed until the text
        ' grows again: with threshold 2, "ab" closes the popup and "abc" arms the timer.
        If Me.EditBox.Text.Length > AutoCompleteChars Then
            If IsEditBoxFocused() Then
                _delayTimer.Interval = TimeSpan.FromMilliseconds(AutoCompleteDelay)
                _delayTimer.Start()
                _suppressRecentlist = False
            End If
        Else
            _selectedItem = Nothing
            If Me.IsPopupOpen Then
                Me.IsPopupOpen = False
            End If
            _suppressRecentlist = True
        End If
    End Sub

    ''' <summary>
    ''' Runs after the PreviewKeyDown handler has done any Tab commit; an open popup is then
    ''' cancelled before the base handles a plain Tab.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As Input.KeyEventArgs)
        If e.Key = Key.Tab AndAlso e.KeyboardDevice.Modifiers = ModifierKeys.None AndAlso IsPopupOpen Then
            ClosePopup(PopupCloseMode.Cancel)
        End If
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Focus is tested on the inner TextBox; False when the edit core isn't a TextBox.
    ''' </summary>
    Private Function IsEditBoxFocused() As Boolean
        Dim editTextBox As TextBox = TryCast(Me.EditCore, TextBox)
        If editTextBox Is Nothing Then
            Return False
        End If
        Return editTextBox.IsKeyboardFocusWithin
    End Function

    ''' <summary>
    ''' Blocks the popup when there is no items provider or the text box isn't focused, so results
    ''' that arrive after focus has left don't open it.
    ''' </summary>
    Protected Overrides Function CanShowPopupCore() As Boolean
        If Me.ItemsProvider Is Nothing OrElse Not IsEditBoxFocused() Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Search is unavailable while the editor is disabled or read-only.
    ''' </summary>
    Private Function CanExecuteOnSearchDataClassCommand(ByVal obj As Object) As Boolean
        If Me.IsEnabled = False OrElse Me.IsReadOnly = True Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The parameter must be a part or list column view model; the search is passed to its
    ''' data-class view model with this editor as argument, and any other parameter does nothing.
    ''' </summary>
    Private Sub OnSearchDataClassCommand(ByVal obj As Object)
        Dim columnVM As ColumnViewModel = TryCast(obj, ColumnViewModel)
        Dim dataClassVM As DataClassViewModel
        If Not columnVM Is Nothing Then
            dataClassVM = GetDataClassViewModel(columnVM.Name)
            If Not dataClassVM Is Nothing Then
                dataClassVM.SearchDataClassCommand.Execute(Me)
            End If
        Else
            Dim listColumn As List.View.ListColumnViewModel = TryCast(obj, List.View.ListColumnViewModel)
            If Not listColumn Is Nothing Then
                dataClassVM = listColumn.GetDataClassViewModel
                If Not dataClassVM Is Nothing Then
                    dataClassVM.SearchDataClassCommand.Execute(Me)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the part's data-class segment for its parent view model through RaiseGetParent; result
    ''' stays Nothing unless that call assigns it or the field isn't a data-class segment.
    ''' </summary>
    Private Function GetDataClassViewModel(ByVal fieldname As String) As DataClassViewModel
        Dim cellData As EditGridCellData = DirectCast(DataContext, EditGridCellData)
        Dim result As DataClassViewModel = Nothing

        ' Without a bound row, EditValue is set to "0" and back to Nothing synchronously, then the
        ' displayed text is restored so the user's typing remains visible.
        If cellData.RowData.Row Is Nothing Then
            Dim currentText As String = Me.DisplayText
            Dispatcher.Invoke(New Action(Sub()
                                             EditValue = "0"
                                             EditValue = Nothing
                                         End Sub))
            Me.Text = currentText
        End If

        Dim partVM As PartControls.PartViewModelBase = TryCast(cellData.RowData.Row, PartControls.PartViewModelBase)
        If Not partVM Is Nothing Then
            Dim segVM As DataClassSegmentViewModel = TryCast(partVM.DataFields(fieldname), DataClassSegmentViewModel)
            If Not segVM Is Nothing Then
                segVM.RaiseGetParent(Me, result)
            End If
        End If

        Return result
    End Function

#End Region

    ''' <summary>
    ''' Clears the lookup on every close; a Cancel close also keeps later results from reopening the
    ''' popup.
    ''' </summary>
    Private Sub DataClassEdit_PopupClosed(ByVal sender As Object, ByVal e As DevExpress.Xpf.Editors.ClosePopupEventArgs) Handles MyBase.PopupClosed
        Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)
        If Not auto Is Nothing Then
            auto.Clear()
        End If
        If e.CloseMode = PopupCloseMode.Cancel Then
            _suppressRecentlist = True
        End If
    End Sub

    ''' <summary>
    ''' Only a single added item counts as a choice; a deselection or multiple items leaves
    ''' _selectedItem as Nothing.
    ''' </summary>
    Private Sub DataClassEdit_PopupContentSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles MyBase.PopupContentSelectionChanged
        _selectedItem = Nothing
        If e.AddedItems.Count = 1 Then
            _selectedItem = e.AddedItems(0)
        End If
    End Sub

    ''' <summary>
    ''' Handles Tab/Enter commit. It acts only when the popup is open, usage isn't primary key, the
    ''' lookup holds real entries, and those entries were produced for the current text
    ''' (PreviousInputText equals the edit box text).
    ''' </summary>
    Public Sub DataClassEdit_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles MyBase.PreviewKeyDown
        Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)
        Dim suppressNoValue As Integer = 0
        ' An empty edit box means the lookup starts with a placeholder entry, shifting counts and
        ' indices by one.
        If Not Me.EditBox Is Nothing AndAlso Me.EditBox.Text.Length <= 0 Then
            suppressNoValue = 1
        End If
        Select Case e.Key
            Case Key.Tab, Key.Enter
                ' Enter always qualifies; Tab qualifies only when the helper confirms it.
                If e.Key <> Key.Tab OrElse Renlarex.Shared.ControlCenter.Controller.Tools.UIHelper.IsTabPressed(e) Then
                    If IsPopupOpen _
                        AndAlso Me.DataClassUsage <> Enumerations.FieldUsage.PrimaryKey _
                        AndAlso Not auto Is Nothing _
                        AndAlso auto.Count > suppressNoValue AndAlso Not auto Is Nothing _
                        AndAlso auto.PreviousInputText = Me.EditBox.Text _
                        Then
                        ' With several results and nothing selected, for example text "abc" and 3
                        ' entries, the first entry is committed only if it is a complete result
                        ' entry; otherwise the key is marked handled and stays in the editor.
                        If ((auto.Count <> (1 + suppressNoValue)) AndAlso _selectedItem Is Nothing) OrElse DataClassUsageIsPrimaryKey() Then
                            'exact match
                            Dim winner As DataClassLookupEntry = DirectCast(auto(0 + suppressNoValue), DataClassLookupEntry)
                            If Not winner Is Nothing AndAlso (winner.IsCompleteResultEntry OrElse auto.Count = (1 + suppressNoValue)) Then
                                'try to sync the old behavior for taking over a result directly when it is typed out
                                AutoCompleteEditStrategy.UpdateValueFromAutoSelect(winner)
                            Else
                                'last item is complete matchCode switch to last of the list
                                e.Handled = True
                            End If
                        Else
                            'find best match by searching a match for selected item in LookupEntryCollection (DataClassLookup == auto)
                            Dim bestMatch As DataClassLookupEntry = Nothing

                            If Not _selectedItem Is Nothing Then
                                Dim userChosenItem As DataClassLookupEntry = DirectCast(_selectedItem, DataClassLookupEntry)

                                ' Scans the real entries for one whose key matches the chosen item
                                ' and, when entries carry a third description, whose third
                                ' description matches too; the first hit wins.
                                For i As Integer = 0 + suppressNoValue To auto.Count - 1
                                    'click on combobox deselects entry
                                    Dim item As DataClassLookupEntry = DirectCast(auto(i), DataClassLookupEntry)
                                    If (item.Key.ToString() = userChosenItem.Key.ToString() And (item.Descriptions.Count <= 2 OrElse item.Descriptions(2) = userChosenItem.Descriptions(2))) Then
                                        bestMatch = item
                                        Exit For
                                    End If
                                Next
                            Else
                                ' Nothing is selected here only when there is exactly one real
                                ' result, so that entry is taken.
                                bestMatch = DirectCast(auto(0 + suppressNoValue), DataClassLookupEntry)
                            End If

                            If Not bestMatch Is Nothing Then
                                ' When this changes the selected index, the SelectedIndexChanged
                                ' handler commits the entry through the strategy.
                                SelectedItem = bestMatch
                            End If
                        End If
                    End If
                End If

                ' Move-after-enter runs only when nothing above handled the key; Tab also reaches
                ' this point, but only Enter/Return without modifiers moves focus to the next
                ' element.
                If Not e.Handled Then
                    'Sent by VBE on enter pressed
                    If ParentVM.Presenter.Host.AppInfo.MoveAfterEnter Then
                        If e.Key = System.Windows.Input.Key.Return OrElse e.Key = System.Windows.Input.Key.Enter Then
                            If System.Windows.Input.Keyboard.Modifiers = System.Windows.Input.ModifierKeys.None Then
                                Dim sndr As DataClassEdit = TryCast(sender, DataClassEdit)
                                If Not sndr Is Nothing Then
                                    sndr.MoveFocus(New System.Windows.Input.TraversalRequest(System.Windows.Input.FocusNavigationDirection.Next))
                                End If
                            End If
                        End If
                    End If
                End If
            ' Escape in an empty editor with the popup open closes the popup, clears the selection
            ' and marks the key handled so it goes no further.
            Case Key.Escape
                If e.KeyboardDevice.Modifiers = ModifierKeys.None _
                        AndAlso Not Me.EditBox Is Nothing _
                        AndAlso Me.EditBox.Text.Length <= 0 _
                        AndAlso Me.IsPopupOpen Then
                    ClosePopup(PopupCloseMode.Cancel)
                    _suppressRecentlist = True
                    _selectedItem = Nothing
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' F9 in an empty editor toggles the recent-list popup: it closes the popup with Cancel when
    ''' open, otherwise it runs the query at once with empty text, bypassing the timer and the
    ''' threshold.
    ''' </summary>
    Private Sub DataClassEdit_PreviewKeyUp(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles MyBase.PreviewKeyUp

        Select Case e.Key
            Case Key.F9
                If e.KeyboardDevice.Modifiers = ModifierKeys.None _
                 AndAlso Not Me.EditBox Is Nothing _
                 AndAlso Me.EditBox.Text.Length <= 0 Then
                    If IsPopupOpen Then
                        ClosePopup(PopupCloseMode.Cancel)
                        _suppressRecentlist = True
                        _selectedItem = Nothing
                        e.Handled = True
                    Else
                        If IsEditBoxFocused() Then
                            _suppressRecentlist = False
                            QueryAutoCompleteInternal(Me.EditBox.Text)
                            e.Handled = True
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Function DataClassUsageIsPrimaryKey() As Boolean
        Return Me.DataClassUsage = Enumerations.FieldUsage.PrimaryKey
    End Function

    ''' <summary>Returns FieldUsage.None if not defined otherwise!</summary>
    Private ReadOnly Property DataClassUsage() As Enumerations.FieldUsage
        Get
            'try to find cellData and related datacontext.
            Dim dataClassVM As DataClassViewModel = Nothing
            ' Resolves the view model the same way as OnPropertyChanged and repeats the work on
            ' every read; both variables hold the same DataContext.
            Dim gridCellData As EditGridCellData = TryCast(DataContext, EditGridCellData)
            Dim cellData As EditGridCellData = DirectCast(DataContext, EditGridCellData)

            Dim columnVM As ColumnViewModel = TryCast(gridCellData.Column.DataContext, ColumnViewModel)
            If Not columnVM Is Nothing Then
                If cellData.RowData.Row Is Nothing Then
                    dataClassVM = columnVM.CreateDataClassViewModel(False)
                Else
                    dataClassVM = GetDataClassViewModel(columnVM.Name)
                End If
            Else
                Dim listColumnVM As List.View.ListColumnViewModel = TryCast(gridCellData.Column.DataContext, List.View.ListColumnViewModel)
                If Not listColumnVM Is Nothing Then
                    dataClassVM = listColumnVM.GetDataClassViewModel
                End If
            End If
            If dataClassVM Is Nothing Then
                Return Enumerations.FieldUsage.None
            Else
                Return dataClassVM.Usage
            End If
        End Get
    End Property

    ''' <summary>
    ''' Every index change, except with primary-key usage, commits the selected entry, so moving
    ''' through the popup updates the value immediately.
    ''' </summary>
    Private Sub DataClassEdit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.SelectedIndexChanged

        If Not DataClassUsageIsPrimaryKey() Then
            'USability improvement take over display text from handler
            AutoCompleteEditStrategy.UpdateValueFromAutoSelect(SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Commits a plain string through the strategy; does nothing when the strategy has another
    ''' type.
    ''' </summary>
    Public Sub UpdateValue(ByVal newValue As String)
        If Not AutoCompleteEditStrategy Is Nothing Then
            AutoCompleteEditStrategy.UpdateValueFromAutoSelect(newValue)
        End If
    End Sub

    ''' <summary>
    ''' One-shot handler: it unsubscribes itself at once. If the row is bound by now, it marks the
    ''' focus change handled and, while Tab or Enter is held, queues a move to the next cell at
    ''' Input priority.
    ''' </summary>
    Private Sub PartEditor_PreviewLostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        Dim selTextbox As TextBox = TryCast(sender, TextBox)
        If selTextbox Is Nothing Then
            Exit Sub
        End If
        RemoveHandler selTextbox.PreviewLostKeyboardFocus, AddressOf PartEditor_PreviewLostKeyboardFocus

        Dim cellData As GridCellData = TryCast(DataContext, GridCellData)
        Dim view As TableView = TryCast(cellData.View, TableView)

        If Not cellData.RowData.Row Is Nothing Then
            If Not view Is Nothing Then
                e.Handled = True
                Dim currentColName As String = String.Empty
                If Not view.DataControl.CurrentColumn Is Nothing Then
                    currentColName = view.DataControl.CurrentColumn.Name
                End If

                If (Input.Keyboard.IsKeyDown(System.Windows.Input.Key.Tab) _
                    Or Input.Keyboard.IsKeyDown(System.Windows.Input.Key.Enter) _
                    Or Input.Keyboard.IsKeyDown(System.Windows.Input.Key.Return) _
                    ) Then
                    Dispatcher.BeginInvoke(New Action(Sub()
                                                          ' The column name is captured before the deferred
                                                          ' call; if the grid has already moved to another
                                                          ' column, no extra move happens.
                                                          If Not view.DataControl.CurrentColumn Is Nothing AndAlso view.DataControl.CurrentColumn.Name = currentColName Then
                                                              view.MoveNextCell()
                                                          End If
                                                      End Sub), DispatcherPriority.Input)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Attaches the one-shot handler to the inner edit core only for cells without a bound row; the
    ''' DataContext must be EditGridCellData here.
    ''' </summary>
    Private Sub DataClassEdit_PreviewLostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles MyBase.PreviewLostKeyboardFocus
        Dim cellData As EditGridCellData = TryCast(DataContext, EditGridCellData)
        If cellData.RowData.Row Is Nothing Then
            If Not Me.EditCore Is Nothing Then
                AddHandler Me.EditCore.PreviewLostKeyboardFocus, AddressOf PartEditor_PreviewLostKeyboardFocus
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus loss cancels the pending timer and any running lookup, so no query fires for an editor
    ''' the user has left.
    ''' </summary>
    Private Sub DataClassEdit_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.LostFocus
        _delayTimer.[Stop]()
        Dim auto As DataClassLookup = TryCast(ItemsSource, DataClassLookup)
        If Not auto Is Nothing Then
            auto.CancelAutoCompleteTask()
        End If
    End Sub

    ''' <summary>
    ''' Returns the part view model that owns the column: the parent for part columns, the edit part
    ''' for list columns, and Nothing otherwise. Enter handling reads MoveAfterEnter through it.
    ''' </summary>
    Private Function ParentVM() As PartControls.PartViewModelBase
        Dim result As PartControls.PartViewModelBase = Nothing

        Dim cellData As EditGridCellData = TryCast(DataContext, EditGridCellData)
        If Not cellData Is Nothing Then
            Dim colVM As ColumnViewModel = TryCast(cellData.Column.DataContext, ColumnViewModel)
            Dim listColVM As List.View.ListColumnViewModel = TryCast(cellData.Column.DataContext, List.View.ListColumnViewModel)

            If Not colVM Is Nothing Then
                result = colVM.ParentViewModel
            ElseIf Not listColVM Is Nothing Then
                result = listColVM.EditPartViewModel
            End If
        End If
        Return result
    End Function

End Class
End Namespace
