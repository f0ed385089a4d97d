' Drives the filter popup's buttons and reacts to edits of its rows and of the named-filter
' selection. Save and Delete do not act at once: they call OpenInputBox, which stores a result
' callback in _processMessageResultMethod, and the box's OK and Cancel commands invoke that
' callback with True or False. Named filters live in the NamedFilters collection of the model,
' cast to ListPart, ChartPart or PivotPart. UserFilters mirrors their names, sorted. The
' FilterStatus* flags set here decide which button texts and actions the view offers, and each
' path sets them in fixed combinations.
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls.FilterConfiguration
    Partial Friend Class FilterConfigurationViewModel2

#Region "Commands"

        ''' <summary>
        ''' Runs once from the constructor, after Initialize. Each command wraps a private handler
        ''' that receives the command parameter but does not use it.
        ''' </summary>
        Private Sub InitCommands()

            SaveUserFilterCommand = New DelegateCommand(AddressOf OnSaveUserFilterCommand)
            DeleteUserFilterCommand = New DelegateCommand(AddressOf OnDeleteUserFilterCommand)
            ApplyFilterCommand = New DelegateCommand(AddressOf OnApplyFilterCommand)
            ResetFilterCommand = New DelegateCommand(AddressOf OnResetFilterCommand)
            MessageOkCommand = New DelegateCommand(AddressOf OnMessageOkCommand)
            MessageCancelCommand = New DelegateCommand(AddressOf OnMessageCancelCommand)

        End Sub

#Region "Save button"
        Private _saveUserFilterCommand As ICommand

        ''' <summary>
        ''' Bound by the view's save button and assigned in InitCommands.
        ''' </summary>
        Public Property SaveUserFilterCommand As ICommand
            Get
                Return _saveUserFilterCommand
            End Get
            Set(value As ICommand)
                SetValue(_saveUserFilterCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' Keeps the popup open and asks for a name. The input is prefilled with the name being
        ''' edited, so confirming unchanged saves over that named filter. The answer goes to
        ''' SaveCustomFilter.
        ''' </summary>
        Private Sub OnSaveUserFilterCommand(parameters As Object)
            IsOpen = True
            OpenInputBox(My.Resources.Resources.Save, My.Resources.Resources.FilterSelectionSaveDialogMessage, My.Resources.Resources.FilterSelectionSaveDialogTitle,
                         AddressOf SaveCustomFilter, My.Resources.Resources.FilterSelectionSaveDialogInputLabel, EditedUserFilter)
        End Sub

        ''' <summary>
        ''' Callback of the save box. Cancel (False) or an empty name returns before anything
        ''' changes. Otherwise a new configuration is built from the current rows and stored under
        ''' the entered name, replacing an earlier one of that name, and the name list is rebuilt.
        ''' </summary>
        Private Sub SaveCustomFilter(messageResult As Boolean)
            Dim namedFilters As FilterConfigurations = Nothing
            Dim newUserFilter = New RealTimeData.Common.FilterConfiguration()
            If Not messageResult Then
                Return
            End If
            If String.IsNullOrEmpty(MessageInputValue) Then
                Return
            End If
            IsSaving = True
            newUserFilter.Name = MessageInputValue
            newUserFilter.Filters = New FieldFilters()
            ' The model is matched by its exact runtime type name, so only these three type names
            ' pick a collection.
            Select Case Model.GetType().Name
                Case GetType(ListPart).Name
                    namedFilters = CType(Model, ListPart).NamedFilters
                Case GetType(ChartPart).Name
                    namedFilters = CType(Model, ChartPart).NamedFilters
                Case GetType(PivotPart).Name
                    namedFilters = CType(Model, PivotPart).NamedFilters
            End Select
            'To get refreshed valeus after editing of older custom filter
            ReApplyFilterSettings(Nothing)
            ' ReApplyFilterSettings has just written each row's values into its CurrentField.
            ' FillFieldFilters now turns every row of FilterItems into a FieldFilter of the new
            ' configuration.
            FillFieldFilters(newUserFilter.Filters)

            ' Names are compared with case-sensitive Equals, so "Sales" and "sales" stay separate
            ' entries. Removing the old entry before adding the new one keeps one entry per name.
            Dim lastUserFilter = namedFilters?.FirstOrDefault(Function(p) p.Name.Equals(newUserFilter.Name))
            If lastUserFilter IsNot Nothing Then
                namedFilters.Remove(newUserFilter.Name)
            End If
            namedFilters.Add(newUserFilter)

            ' UpdateUserFilters clears EditedUserFilter as a side effect, which is why it is set
            ' again from MessageInputValue below. Swapping the order would lose the saved name.
            UpdateUserFilters()

            ' This is the same flag combination that OnEditedUserFilterChanged sets when an
            ' existing named filter is selected, so the popup now treats the saved filter as
            ' selected.
            FilterStatusRecycle = True
            FilterStatusApplyText = True
            FilterStatusSaveText = False

            EditedUserFilter = MessageInputValue
            ' Cleared so the next save box does not start with this value unless OpenInputBox
            ' presets one.
            MessageInputValue = String.Empty

            If Model IsNot Nothing Then
                Model.HasChanges = True
            End If

            IsSaving = False
        End Sub

#End Region

#Region "Delete button"

        Private _deleteUserFilterCommand As ICommand

        Public Property DeleteUserFilterCommand As ICommand
            Get
                Return _deleteUserFilterCommand
            End Get
            Set(value As ICommand)
                SetValue(_deleteUserFilterCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' Asks for confirmation with no input field, since inputLabel keeps its empty default. The
        ''' name is quoted in the message, for example 'Weekly'.
        ''' </summary>
        Private Sub OnDeleteUserFilterCommand(parameters As Object)
            OpenInputBox(My.Resources.Resources.DeleteBoxButton, My.Resources.Resources.DeleteBoxTextFormat("'" + EditedUserFilter + "'"), My.Resources.Resources.DeleteBoxTitle,
                         AddressOf DeleteUserFilter)
        End Sub

        ''' <summary>
        ''' Callback of the delete box. Cancel, or an empty EditedUserFilter, changes nothing.
        ''' Otherwise the named filter is removed by name from the model and from UserFilters. The
        ''' rows are replaced by one blank row and the name list is rebuilt, which also clears
        ''' EditedUserFilter.
        ''' </summary>
        Private Sub DeleteUserFilter(messageResult As Boolean)
            If Not messageResult Then
                Return
            End If

            If Not String.IsNullOrEmpty(EditedUserFilter) Then
                Dim toRemove = UserFilters.FirstOrDefault(Function(p) p.Name.Equals(EditedUserFilter))
                If toRemove IsNot Nothing Then
                    ' TypeOf also accepts types derived from these parts, unlike the type-name
                    ' match used elsewhere.
                    If TypeOf Model Is ListPart Then
                        CType(Model, ListPart).NamedFilters.Remove(EditedUserFilter)
                    End If
                    If TypeOf Model Is ChartPart Then
                        CType(Model, ChartPart).NamedFilters.Remove(EditedUserFilter)
                    End If
                    If TypeOf Model Is PivotPart Then
                        CType(Model, PivotPart).NamedFilters.Remove(EditedUserFilter)
                    End If
                    UserFilters.Remove(toRemove)
                End If
                If UserFilters.Count <= 0 Then
                    EditedUserFilter = String.Empty
                End If
                If Model IsNot Nothing Then
                    Model.HasChanges = True
                End If
                ' Clear and Add each raise CollectionChanged, so FilterItemsChanged runs twice and
                ' recomputes the status flags for the blank row.
                FilterItems.Clear()
                FilterItems.Add(New FilterSettingsItem2(Me))
                UpdateUserFilters()
            End If
        End Sub

#End Region

#Region "Apply button"

        Private _applyFilterCommand As ICommand

        Public Property ApplyFilterCommand As ICommand
            Get
                Return _applyFilterCommand
            End Get
            Set(value As ICommand)
                SetValue(_applyFilterCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' IsApplyStarted makes FilterItemsChanged return early while rows are rewritten during the
        ''' apply, so the flags set by the apply survive. The popup closes only when every row
        ''' validated. On failure it stays open so the errors remain visible.
        ''' </summary>
        Private Sub OnApplyFilterCommand(parameters As Object)
            IsApplyStarted = True
            If ApplyFilterSettings() Then
                IsOpen = False
            End If
            IsApplyStarted = False
        End Sub

#End Region

#Region "Reset all filters button"
        Private _resetFilterCommand As ICommand

        Public Property ResetFilterCommand As ICommand
            Get
                Return _resetFilterCommand
            End Get
            Set(value As ICommand)
                SetValue(_resetFilterCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' Closes the popup, removes every filter from the model's fields and resets the rows to
        ''' one blank row. The edited name is cleared.
        ''' </summary>
        Private Sub OnResetFilterCommand(parameters As Object)
            IsOpen = False
            RemoveFilterSettings()
            EditedUserFilter = String.Empty
        End Sub


#End Region

#Region "Messagebox OK button"
        Private _messageOkCommand As ICommand

        Public Property MessageOkCommand As ICommand
            Get
                Return _messageOkCommand
            End Get
            Set(value As ICommand)
                SetValue(_messageOkCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' The box is closed before the callback runs, so a callback that opens another box through
        ''' OpenInputBox keeps it open. OpenInputBox must have run first, or there is no callback to
        ''' invoke.
        ''' </summary>
        Private Sub OnMessageOkCommand(parameters As Object)
            IsMessageOpen = False
            _processMessageResultMethod.Invoke(True)
        End Sub

#End Region

#Region "Messagebox cancel button"
        Private _messageCancelCommand As ICommand

        Public Property MessageCancelCommand As ICommand
            Get
                Return _messageCancelCommand
            End Get
            Set(value As ICommand)
                SetValue(_messageCancelCommand, value)
            End Set
        End Property

        ''' <summary>
        ''' Passes False to the stored callback. SaveCustomFilter and DeleteUserFilter both return
        ''' at once on False.
        ''' </summary>
        Private Sub OnMessageCancelCommand(parameters As Object)
            IsMessageOpen = False
            _processMessageResultMethod.Invoke(False)
        End Sub


#End Region

#End Region

#Region "Event handlers"

#Region "Set item with selected usercustom filter"
        ''' <summary>
        ''' Loads the rows for the name now in EditedUserFilter. It returns early when there is no
        ''' model, no fields or no name, or while InitFilterSettings fills the rows itself
        ''' (IsInitializing). A known name replaces the rows with that filter's saved rows. An
        ''' unknown, non-blank name puts the popup into the save state. A blank name puts it back
        ''' into the plain apply state.
        ''' </summary>
        Private Sub OnEditedUserFilterChanged()
            If Model Is Nothing Then
                Return
            End If
            Dim fields = PartHelper.GetFields(Model, False)
            If fields Is Nothing Then
                Return
            End If
            If EditedUserFilter Is Nothing Then
                Return
            End If
            If IsInitializing Then
                Return
            End If
            ' Example: with UserFilters "A" and "B", choosing "B" loads B's rows and sets
            ' ApplyText True, SaveText False and Recycle True. Typing "C" sets Recycle False,
            ' ApplyText False and SaveText True. Clearing the name sets ApplyText True and
            ' SaveText False.
            If UserFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).Count > 0 Then
                FilterItems.Clear()
                Select Case Model.GetType().Name
                    Case GetType(ListPart).Name
                        FillFilterSettingsItems(CType(Model, ListPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault)
                    Case GetType(ChartPart).Name
                        FillFilterSettingsItems(CType(Model, ChartPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault)
                    Case GetType(PivotPart).Name
                        FillFilterSettingsItems(CType(Model, PivotPart).NamedFilters.Where(Function(p) p.Name.Equals(EditedUserFilter)).FirstOrDefault)
                End Select

                FilterStatusApplyText = True
                FilterStatusSaveText = False
                FilterStatusRecycle = True
            Else
                FilterStatusRecycle = False
                If Not String.IsNullOrWhiteSpace(EditedUserFilter) Then
                    FilterStatusApplyText = False
                    FilterStatusSaveText = True
                Else
                    FilterStatusApplyText = True
                    FilterStatusSaveText = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' A change to the row collection and an edit inside a row (next handler) both go through
        ''' FilterItemsChanged. IsChanging is True only for that call.
        ''' </summary>
        Private Sub OnFilterItemsChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
            IsChanging = True
            FilterItemsChanged()
            IsChanging = False
        End Sub

        Private Sub OnFilterItemChanged(sender As Object, e As EventArgs)
            IsChanging = True
            FilterItemsChanged()
            IsChanging = False
        End Sub

        ''' <summary>
        ''' Any edit to the rows drops the named-filter state. Save and Apply are enabled only when
        ''' no row reports errors. Each row's ContentChanged handler is removed and then added
        ''' again, so every row, new or old, has exactly one subscription and one edit does not run
        ''' this several times.
        ''' </summary>
        Private Sub FilterItemsChanged()
            If IsApplyStarted Then
                Return
            End If

            For Each item In FilterItems
                RemoveHandler item.ContentChanged, AddressOf OnFilterItemChanged
                AddHandler item.ContentChanged, AddressOf OnFilterItemChanged
            Next

            FilterStatusRecycle = False
            FilterStatusSave = Not FilterItems.Any(Function(p) p.HasErrors)
            FilterStatusApply = FilterStatusSave
            ' With a name present, an edit offers saving under that name. Without one, only
            ' applying is offered.
            If String.IsNullOrWhiteSpace(EditedUserFilter) Then
                FilterStatusApplyText = True
                FilterStatusSaveText = False
            Else
                FilterStatusApplyText = False
                FilterStatusSaveText = True
            End If
        End Sub

        ''' <summary>
        ''' Reset is enabled whenever Info differs from the "not selected" resource text. A Nothing
        ''' Info leaves the flag as it was.
        ''' </summary>
        Private Sub OnInfoChanged()
            If Info Is Nothing Then
                Return
            End If
            If Info.Equals(My.Resources.Resources.FilterSelectionButtonTextNotSelected) Then
                FilterStatusReset = False
            Else
                FilterStatusReset = True
            End If
        End Sub

#End Region
#End Region

        ''' <summary>
        ''' Rebuilds UserFilters from the model's named filters, sorted by name. It always clears
        ''' EditedUserFilter, so callers that still need the name must set it again afterwards.
        ''' FilterStatusLoadFilterBox is True only when at least one named filter exists.
        ''' </summary>
        Private Sub UpdateUserFilters()
            Dim namedFilters As FilterConfigurations = Nothing
            UserFilters.Clear()
            EditedUserFilter = String.Empty
            Select Case Model.GetType().Name
                Case GetType(ListPart).Name
                    namedFilters = CType(Model, ListPart).NamedFilters
                Case GetType(ChartPart).Name
                    namedFilters = CType(Model, ChartPart).NamedFilters
                Case GetType(PivotPart).Name
                    namedFilters = CType(Model, PivotPart).NamedFilters
            End Select

            For Each fc As RealTimeData.Common.FilterConfiguration In namedFilters.OrderBy(Function(p) p.Name)
                UserFilters.Add(New UserFilterEntry(fc.Name))
            Next

            OnPropertyChanged(NameOf(UserFilters))

            FilterStatusLoadFilterBox = UserFilters.Any
        End Sub

        ''' <summary>
        ''' Turns every row into a FieldFilter, appended to filters in row order. The values come
        ''' from the row's field when that value is non-empty and the type is neither Datum nor
        ''' Time. Otherwise they come from the row's invariant strings, but only when the row's own
        ''' FilterValue1 is non-empty. A Datum row with a date entered therefore stores
        ''' FilterValue1Invariant.
        ''' </summary>
        Private Sub FillFieldFilters(filters As FieldFilters)
            For Each item In FilterItems
                Dim filter As FieldFilter = New FieldFilter()

                If item.CurrentField IsNot Nothing AndAlso item.CurrentField.FilterValue1 IsNot Nothing AndAlso item.CurrentField.FilterValue1 <> String.Empty AndAlso
               item.CurrentField.DataType <> DataTypeExtended.Datum AndAlso item.CurrentField.DataType <> DataTypeExtended.Time Then
                    filter.FilterValue1 = item.CurrentField.FilterValue1
                    filter.FilterValue2 = item.CurrentField.FilterValue2
                ElseIf filter.FilterValue1 Is Nothing AndAlso item.FilterValue1 IsNot Nothing AndAlso item.FilterValue1 <> String.Empty Then
                    filter.FilterValue1 = item.FilterValue1Invariant
                    filter.FilterValue2 = item.FilterValue2Invariant
                End If
                ' Without a chosen operator, the field's current FilterType is looked up among the
                ' operators built for the field's calculation title, data type and data reference.
                If item.CurrentOperator IsNot Nothing Then
                    filter.FilterType = item.CurrentOperator.Key
                Else
                    filter.FilterType = New FilterOperatorCollection().GetOperators(item.CurrentField.CalculationTitle, item.CurrentField.DataType, item.CurrentField.DataReference).Where(Function(p) p.Key = item.CurrentField.FilterType).FirstOrDefault().Key
                End If
                filter.FieldName = item.CurrentField.Name
                ' A calculation value is stored only for calculation rows.
                If item.IsCalculation Then
                    filter.CalculationValue = item.CurrentField.CalculationValue
                End If
                filters.Add(filter)
            Next
        End Sub

        ''' <summary>
        ''' Creates one row per saved FieldFilter whose field name is found in the new row's Fields
        ''' list. Names that are not found are skipped. The counter i counts the rows actually
        ''' added. When it stays zero, because the configuration is Nothing or every name was
        ''' skipped, one blank row is added so the popup never shows an empty list.
        ''' </summary>
        Private Sub FillFilterSettingsItems(namedFilters As RealTimeData.Common.FilterConfiguration)
            Dim i = 0
            If namedFilters IsNot Nothing Then
                For Each fc In namedFilters.Filters
                    Dim FilterSettingsItem = New FilterSettingsItem2(Me)
                    FilterSettingsItem.CurrentField = FilterSettingsItem.Fields.Where(Function(p) p.Name.Equals(fc.FieldName)).FirstOrDefault
                    If FilterSettingsItem.CurrentField Is Nothing Then
                        Continue For
                    End If
                    FilterSettingsItem.CurrentField.Name = fc.FieldName
                    FilterSettingsItem.CurrentField.FilterValue1 = fc.FilterValue1
                    FilterSettingsItem.CurrentField.FilterValue2 = fc.FilterValue2
                    ' The invariant strings are set as well as the field values, because
                    ' ReApplyFilterSettings and FillFieldFilters read the invariant strings when
                    ' writing filters.
                    FilterSettingsItem.FilterValue1Invariant = fc.FilterValue1
                    FilterSettingsItem.FilterValue2Invariant = fc.FilterValue2
                    FilterSettingsItem.CalculationValueInvariant = fc.CalculationValue
                    ' The data-reference and multi-select editors take their selection from
                    ' FilterValue1. The multi-select editor is set only when it already has items.
                    If FilterSettingsItem.DataReferenceSettings IsNot Nothing Then
                        FilterSettingsItem.DataReferenceSettings.SelectedFilter = fc.FilterValue1
                    End If
                    If FilterSettingsItem.MultiFilterSettings IsNot Nothing AndAlso FilterSettingsItem.MultiFilterSettings.Items IsNot Nothing AndAlso FilterSettingsItem.MultiFilterSettings.Items.Count > 0 Then
                        FilterSettingsItem.MultiFilterSettings.SetSelectedContent(fc.FilterValue1)
                    End If
                    ' The saved operator is restored only when its key is among the row's
                    ' operators. Otherwise the row keeps the operator it was created with.
                    If FilterSettingsItem.Operators.Where(Function(p) p.Key.Equals(fc.FilterType)).Count > 0 Then
                        FilterSettingsItem.CurrentOperator = FilterSettingsItem.Operators.Where(Function(p) p.Key.Equals(fc.FilterType)).First
                    End If

                    ' Subscribe to ContentChanged event to create an infotext
                    AddHandler FilterSettingsItem.ContentChanged, AddressOf OnFilterItemChanged

                    FilterItems.Add(FilterSettingsItem)
                    i += 1
                Next
            End If
            If i = 0 Then
                FilterItems.Add(New FilterSettingsItem2(Me))
            End If
        End Sub

        ''' <summary>
        ''' Opens a InputBox directly in the FilterItem control.
        ''' </summary>
        ''' <param name="okButtonText">Text that should be shown on the OK button</param>
        ''' <param name="text">Text that should be shown as explanation in the InputBox as a message</param>
        ''' <param name="title">Title for the InputBox</param>
        ''' <param name="processResultMethod">This method will be called when the user has closed the InputBox by clicking cancel or ok</param>
        ''' <param name="inputLabel">Label for an optional Inputfield, that should be shown inside of the InputBox</param>
        ''' <param name="inputValue">Preset value for an optional Inputfield, that should be shown inside of the InputBox</param>
        Private Sub OpenInputBox(okButtonText As String,
                              text As String,
                              title As String,
                              processResultMethod As Action(Of Boolean),
                              Optional inputLabel As String = "",
                              Optional inputValue As String = "")
            ' Fills the box texts, shows the box and then stores the callback. Only one callback
            ' is held, so opening a second box before answering the first replaces it. Without a
            ' label, the input field is hidden and MessageInputValue keeps its previous value.
            MessageOkButtonText = okButtonText
            MessageCancelButtonText = My.Resources.Resources.Cancel
            MessageText = text
            MessageTitle = title
            If Not String.IsNullOrEmpty(inputLabel) Then
                MessageHasInputField = True
                MessageInputLabel = inputLabel
                MessageInputValue = inputValue
            Else
                MessageHasInputField = False
            End If
            IsMessageOpen = True
            _processMessageResultMethod = processResultMethod
        End Sub

    End Class

End Namespace
