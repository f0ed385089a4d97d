' View model for one row of a filter configuration list. The user picks a field from the row's
' pick list, then an operator and one or two values, or a selection in a multi-value or
' data-reference combo, or values in data class controls, depending on the field. Every row reads
' the parent's shared FieldsSource, so field elements and their filter values are shared across
' rows. Setting CurrentField refreshes the pick lists of all rows, so a field chosen in one row
' disappears from the others, and then rebuilds this row's operators and editors. Values are held
' in display form and converted to and from invariant strings per data type, and each edit raises
' ContentChanged.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Input

Imports Renlarex.Shared.ControlCenter.Controller.PartControls

Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls.FilterConfiguration
    Friend Class FilterSettingsItem
        Inherits ViewModelBase

#Region "Member"

        ''' <summary>
        ''' Owning view model; it supplies the shared fields, the presenter for the child editors
        ''' and the FilterItems list that the add and remove commands edit.
        ''' </summary>
        Private ReadOnly _parent As FilterConfigurationViewModel
        ''' <summary>
        ''' Full operator catalogue; FillOperators asks it for the subset that fits the current
        ''' field.
        ''' </summary>
        Private ReadOnly _operatorsComplete As FilterOperatorCollection
        ''' <summary>
        ''' Starts True, so the first Validate call only clears it and reports no error.
        ''' </summary>
        Private _isInitializing As Boolean = True

        Private _dataClass As DataClassControl
        ''' <summary>
        ''' Second data class editor, shown only for the upper bound of a between filter.
        ''' </summary>
        Private _dataClass2 As DataClassControl
        Private _appInfo As ApplicationContext
        ''' <summary>
        ''' Same collection instance as the parent's FieldsSource, so FieldElement changes made here
        ''' are seen by every row.
        ''' </summary>
        Private _fields As ObservableCollection(Of FieldElement)
        ''' <summary>
        ''' This row's pick list: Fields ordered by Title, minus the fields already chosen in other
        ''' rows.
        ''' </summary>
        Private ReadOnly _sourcefields As ObservableCollection(Of FieldElement)
        Private _currentField As FieldElement
        Private _operators As ObservableCollection(Of FilterOperator)
        Private _currentOperator As FilterOperator
        ''' <summary>
        ''' Display-form text; the getter formats it and the Invariant properties convert it.
        ''' </summary>
        Private _filterValue1 As String
        Private _filterValue2 As String
        Private _calculationValue As String
        Private _multiFilterSettings As MultiValueComboBoxViewModel
        Private _dataReferenceSettings As DataReferenceComboBoxViewModel
        Private _isOperatorVisible As Boolean
        Private _isPlain As Boolean
        Private _isFilterBetween As Boolean
        Private _isCalculation As Boolean
        Private _hasDataReference As Boolean
        Private _hasDataClass As Boolean
        Private _hasDataClass2 As Boolean
        Private _isDataReferenceEditable As Boolean
        Private _isMultiselect As Boolean
        ''' <summary>
        ''' Re-entrancy guard for OnCurrentItemChanged while this row's pick list is being rebuilt.
        ''' </summary>
        Private _isLoading As Boolean

#End Region

#Region "FilterSettingsItem"

        ''' <summary>
        ''' Order matters here: MultiFilterSettings must exist before CurrentField is set, because
        ''' UpdateCurrentFieldChanged reads its Items. _fields must also be set before
        ''' FillSourceFields builds the pick list.
        ''' </summary>
        Public Sub New(parent As FilterConfigurationViewModel)
            If parent Is Nothing Then Throw New ArgumentNullException(NameOf(parent))
            _parent = parent

            MultiFilterSettings = New MultiValueComboBoxViewModel(MultiValueComboBoxViewModel.CreateStandardMetadata())
            AddHandler MultiFilterSettings.SelectedItemsChanged, AddressOf OnMultiFilterSettingsChanged
            If Not DataReferenceSettings Is Nothing Then
                DataReferenceSettings.Dispose()
                DataReferenceSettings = Nothing
            End If
            _operatorsComplete = New FilterOperatorCollection()
            Operators = New ObservableCollection(Of FilterOperator)
            ' Shares the parent's collection rather than copying it, so filter state written to a
            ' FieldElement is visible to the parent.
            _fields = _parent.FieldsSource

            _sourcefields = New ObservableCollection(Of FieldElement)
            ' CurrentField is still Nothing here, so TrimSourceFields removes every field that
            ' another row already uses.
            FillSourceFields()
            ' The first remaining field is preselected, which builds the operators and editors
            ' through the CurrentField setter.
            CurrentField = If(SourceFields IsNot Nothing AndAlso SourceFields.Count > 0, SourceFields.FirstOrDefault(), Nothing)
            IsLoading = False

            InitCommands()
            ' Applies the visibility flags for whatever operator the field selection chose.
            UpdateOperatorChanged()
        End Sub

        ''' <summary>
        ''' Restores a row from a saved field. The matching shared element is looked up by Name, and
        ''' LINQ First throws if no element has that name.
        ''' </summary>
        Public Sub New(field As FieldElement, parent As FilterConfigurationViewModel)
            Me.New(parent)
            If Not field Is Nothing Then
                Dim sharedField = Fields.First(Function(p) p.Name.Equals(field.Name))
                ' Values are copied onto the shared element before CurrentField is set, because
                ' the editors built by that setter seed themselves from CurrentField.FilterValue1
                ' and FilterValue2.
                sharedField.FilterValue1 = field.FilterValue1
                sharedField.FilterValue2 = field.FilterValue2
                CurrentField = sharedField
            End If
            If field Is Nothing Then Return
            ' Picks the operator whose Key equals the saved FilterType; if none matches,
            ' CurrentOperator becomes Nothing and UpdateOperatorChanged does nothing.
            CurrentOperator = Operators.Where(Function(p) p.Key = field.FilterType).FirstOrDefault()
            ' Saved values are invariant; the setters convert them to display form using the type
            ' chosen by CurrentField.FilterType.
            FilterValue1Invariant = field.FilterValue1
            FilterValue2Invariant = field.FilterValue2
            CalculationValue = field.CalculationValue
        End Sub


        ''' <summary>
        ''' Builds the data-reference combo for fields that have a DataReference and returns early
        ''' for all others. Its SelectionChanged event is routed to OnDataReferenceSettingsChanged.
        ''' </summary>
        Private Sub LoadDataReferences()

            If CurrentField Is Nothing Then Return
            If CurrentField.DataReference Is Nothing Then Return
            ' For enumeration fields a stored "0" is cleared to empty before the combo is seeded
            ' with FilterValue1.
            If CurrentField.DataType = DataTypeExtended.DataTypeEnumeration AndAlso CurrentField.FilterValue1.ToString() = "0" Then
                CurrentField.FilterValue1 = ""
            End If
            If CurrentField.DataType = DataTypeExtended.DataTypeEnumeration AndAlso CurrentField.FilterValue2.ToString() = "0" Then
                CurrentField.FilterValue2 = ""
            End If
            ' The previous combo is unhooked and disposed first, so a replaced instance no longer
            ' writes into this row.
            If Not DataReferenceSettings Is Nothing Then
                RemoveHandler DataReferenceSettings.SelectionChanged, AddressOf OnDataReferenceSettingsChanged
                DataReferenceSettings.Dispose()
            End If
            DataReferenceSettings = New DataReferenceComboBoxViewModel(_parent.Presenter,
                                                                                      New DataPartField(CurrentField),
                                                                                      CurrentField.FilterValue1,
                                                                                      _parent.Presenter.ServiceGuid)
            DataReferenceSettings.Visibility = Windows.Visibility.Visible
            DataReferenceSettings.ServiceGuid = _parent.Presenter.ServiceGuid
            AddHandler DataReferenceSettings.SelectionChanged, AddressOf OnDataReferenceSettingsChanged
            ' Sets IsDataReferenceEditable from the new field's reference.
            UpdateDataReferenceSettings()

        End Sub

        ''' <summary>
        ''' Builds two data class editors for fields with a DataClass, one per bound, marked for
        ''' permanent-filter use. The flags are reset first, so a field without a DataClass hides
        ''' both editors.
        ''' </summary>
        Private Sub LoadDataClass()

            HasDataClass = False
            HasDataClass2 = False

            If CurrentField Is Nothing Then Return
            If CurrentField.DataClass Is Nothing Then Return

            DataClass = New DataClassControl(_parent.Presenter, New DataPartField(CurrentField), Nothing, FieldUsage.FilterSettings, Nothing)
            DataClass.ViewModel.InPermanentFilter = True
            DataClass2 = New DataClassControl(_parent.Presenter, New DataPartField(CurrentField), Nothing, FieldUsage.FilterSettings, Nothing)
            DataClass2.ViewModel.InPermanentFilter = True
            AddHandler DataClass.ViewModel.DataFieldValueChanged, AddressOf OnDataClassSettingsChanged
            AddHandler DataClass2.ViewModel.DataFieldValueChanged, AddressOf OnDataClass2SettingsChanged
            ' The second editor takes the first one's start size so both bounds render alike.
            DataClass2.StartSize = DataClass.StartSize
            UpdateDataClassSettings()

        End Sub

        ''' <summary>
        ''' Maps the operator to editor flags. IsPlain is True for every operator except
        ''' Calculation, ReferenceList and the two ReferenceListGroup reverse kinds. For example,
        ''' IsBetween gives IsPlain True and IsFilterBetween True, and a data class field then turns
        ''' both back off in UpdateDataClassSettings.
        ''' </summary>
        Private Sub UpdateOperatorChanged()
            If Me.CurrentOperator Is Nothing Then
                Return
            End If
            Me.IsPlain = Not Me.CurrentOperator.Key = FilterType.Calculation And
                              Not Me.CurrentOperator.Key = FilterType.ReferenceListGroupFalseReverse And
                              Not Me.CurrentOperator.Key = FilterType.ReferenceListGroupTrueReverse And
                              Not Me.CurrentOperator.Key = FilterType.ReferenceList
            Me.IsFilterBetween = Me.CurrentOperator.Key = FilterType.IsBetween
            Me.IsCalculation = Me.CurrentOperator.Key = FilterType.Calculation
            ' Reset so the second data class editor shows only when UpdateDataClassSettings
            ' re-enables it for a between filter.
            Me.HasDataClass2 = False
            If Me.CurrentField IsNot Nothing Then UpdateDataClassSettings()

            If Me.IsCalculation Then
                ' A calculation operator starts from the value stored on the shared field element.
                Me.CalculationValue = Me.CurrentField.CalculationValue
            End If
        End Sub

        ''' <summary>
        ''' Requires a non-null CurrentField; callers check this first. When the field has a
        ''' DataClass, the data class editors replace the plain value box, so IsPlain is cleared and
        ''' the editors are seeded with the field's invariant values.
        ''' </summary>
        Private Sub UpdateDataClassSettings()
            If Me.CurrentField.DataClass Is Nothing Then
                Return
            End If


            If Not Me.DataClass Is Nothing Then
                Me.HasDataClass = True
                Me.IsPlain = False
                Me.DataClass.ViewModel.Field1.ValueInvariant = Me.CurrentField.FilterValue1
            End If

            ' For a between filter the second editor takes over the upper bound. IsFilterBetween
            ' is cleared so the plain between input is no longer flagged.
            If Me.IsFilterBetween AndAlso Not Me.DataClass2 Is Nothing Then
                Me.HasDataClass2 = True
                Me.IsPlain = False
                Me.IsFilterBetween = False

                Me.DataClass2.ViewModel.Field1.ValueInvariant = Me.CurrentField.FilterValue2
            End If

        End Sub


        ''' <summary>
        ''' Sets IsDataReferenceEditable from the reference's IsExtensible; without a field or
        ''' reference the flag keeps its last value.
        ''' </summary>
        Private Sub UpdateDataReferenceSettings()

            If Not Me.CurrentField Is Nothing Then
                If Not Me.CurrentField.DataReference Is Nothing Then
                    If Not Me.CurrentField.DataReference Is Nothing Then
                        Me.IsDataReferenceEditable = Me.CurrentField.DataReference.IsExtensible
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the row after a field change. Every editor flag is reset first so nothing from
        ''' the previous field remains visible. Multiselect fields get the reference combo when they
        ''' have a DataReference and the multi-value combo otherwise; all other fields get the
        ''' operator list. Both loaders run afterwards and return early when they do not apply.
        ''' </summary>
        Private Sub UpdateCurrentFieldChanged()
            If Me.Operators.Count > 0 Then
                Me.Operators.Clear()
            End If
            If Me.MultiFilterSettings.Items.Count > 0 Then
                Me.MultiFilterSettings.ClearItems()
            End If

            Me.HasDataReference = False
            IsMultiselect = False
            Me.IsOperatorVisible = False

            Me.IsPlain = False
            Me.IsFilterBetween = False
            Me.IsCalculation = False

            If Not Me.CurrentField Is Nothing Then
                ' The multiselect branch leaves IsOperatorVisible False, because
                ' FillMultiFilterSettings fixes the operator to ReferenceList.
                If FilterHelper.IsMultiselectFilterField(Me.CurrentField) Then
                    FillMultiFilterSettings()
                    If Not CurrentField.DataReference Is Nothing Then
                        Me.HasDataReference = True
                    Else
                        Me.IsMultiselect = True
                    End If
                Else
                    Me.IsOperatorVisible = True
                    Me.IsPlain = True
                    FillOperators()
                End If
            End If
            LoadDataReferences()
            LoadDataClass()
        End Sub

        ''' <summary>
        ''' Fills the multi-value combo from the field's data type and indexed infos, preselecting
        ''' FilterValue1; fields with a DataReference skip the fill and use the reference combo
        ''' instead.
        ''' </summary>
        Private Sub FillMultiFilterSettings()
            If Me.CurrentField Is Nothing Then
                Return
            End If

            If Me.CurrentField.DataReference Is Nothing Then
                Dim host = If(_parent IsNot Nothing AndAlso (_parent.Presenter IsNot Nothing), _parent.Presenter.Host, Nothing)
                FilterHelper.CreateMultiFilterSettings(Me.MultiFilterSettings, Me.CurrentField.DataType, Me.CurrentField.DataTypeIndexedInfos, Me.CurrentField.FilterValue1, host, _parent.Presenter.ServiceGuid)
            End If
            ' A new ReferenceList operator, not one from Operators, is assigned; its setter runs
            ' UpdateOperatorChanged, which keeps IsPlain False for this kind.
            Me.CurrentOperator = New FilterOperator(FilterType.ReferenceList, Nothing, False)
        End Sub

        ''' <summary>
        ''' Replaces Operators with the catalogue subset for the field's calculation title, data
        ''' type and reference, and selects the first. An empty subset leaves CurrentOperator
        ''' Nothing.
        ''' </summary>
        Private Sub FillOperators()
            If Me.CurrentField Is Nothing Then
                Return
            End If
            Operators = _operatorsComplete.GetOperators(CurrentField.CalculationTitle, CurrentField.DataType, CurrentField.DataReference)
            CurrentOperator = Operators.FirstOrDefault()
        End Sub


#End Region

#Region "Methods"

        ''' <summary>
        ''' Marks the shared field element as inactive with FilterType NotActive. Because the
        ''' element is shared with the parent, the removed filter no longer counts there.
        ''' </summary>
        Private Sub RemoveCurrentSettings()
            If Me.CurrentField Is Nothing Then
                Return
            End If

            Me.DataReferenceSettings?.SetSelectedFilter("")
            Me.CurrentField.FilterType = FilterType.NotActive
            Me.CurrentField.IsFilterActive = False
        End Sub

        ''' <summary>
        ''' Converts an invariant string to display form. The type used depends on
        ''' CurrentField.FilterType: CalculationDataType for calculations, DataType otherwise.
        ''' ReferenceList values are selection keys and pass through unchanged.
        ''' </summary>
        Private Function ValueFromInvariant(valueInvariant As String) As String
            If Me.CurrentField.FilterType = FilterType.Calculation Then
                Return Utilities.Conversion.ToString(Utilities.Conversion.Convert(valueInvariant, Me.CurrentField.CalculationDataType, False), True, Me.CurrentField.CalculationDataType)
            ElseIf Me.CurrentField.FilterType = FilterType.ReferenceList Then
                Return valueInvariant
            Else
                Return Utilities.Conversion.ToString(Utilities.Conversion.Convert(valueInvariant, Me.CurrentField.DataType, False), True, Me.CurrentField.DataType)
            End If
        End Function

        ''' <summary>
        ''' Mirror of ValueFromInvariant with the boolean flags of Convert and ToString swapped, so
        ''' both directions use the same data type and the same ReferenceList pass-through.
        ''' </summary>
        Private Function ValueToInvariant(valueVariant As String) As String
            If Me.CurrentField.FilterType = FilterType.Calculation Then
                Return Utilities.Conversion.ToString(Utilities.Conversion.Convert(valueVariant, Me.CurrentField.CalculationDataType, True), False, Me.CurrentField.CalculationDataType)
            ElseIf Me.CurrentField.FilterType = FilterType.ReferenceList Then
                Return valueVariant
            Else
                Return Utilities.Conversion.ToString(Utilities.Conversion.Convert(valueVariant, Me.CurrentField.DataType, True), False, Me.CurrentField.DataType)
            End If
        End Function


#End Region

#Region "Properties"


        Public Property DataClass As DataClassControl
            Get
                Return Me._dataClass
            End Get
            Set(ByVal value As DataClassControl)
                ' ContentChanged is raised before the value is stored, so a handler reading
                ' DataClass during the event still sees the old control.
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                SetValue(_dataClass, value, NameOf(DataClass))
            End Set
        End Property


        Public Property DataClass2 As DataClassControl
            Get
                Return Me._dataClass2
            End Get
            Set(ByVal value As DataClassControl)
                ' Same ordering as DataClass: listeners are notified before the new control is
                ' stored.
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                SetValue(_dataClass2, value, NameOf(DataClass2))
            End Set
        End Property


        ''' <summary>
        ''' Zugriffsrechte abragen...
        ''' </summary>
        Public Property AppInfo As ApplicationContext
            Get
                Return _appInfo
            End Get
            Set(ByVal value As ApplicationContext)
                _appInfo = value
            End Set
        End Property

        ''' <summary>
        ''' enthält alle sichtbaren FieldElements für Filterung
        ''' </summary>
        Public Property Fields As ObservableCollection(Of FieldElement)
            Get
                Return _fields
            End Get
            Set(ByVal value As ObservableCollection(Of FieldElement))
                SetValue(_fields, value, NameOf(Fields))
            End Set

        End Property

        ''' <summary>
        ''' Read-only because OnCurrentItemChanged and the FillSourceFields overloads clear and
        ''' refill this same instance rather than replacing it.
        ''' </summary>
        Public ReadOnly Property SourceFields As ObservableCollection(Of FieldElement)
            Get
                Return _sourcefields
            End Get

        End Property

        ''' <summary>
        ''' enthält das aktuell zugrunde liegende Feld für die Filterung.
        ''' Nach setzen dieses Feldes, wird eine entsprechende Filterung anbgeboten
        ''' </summary>
        Public Property CurrentField As FieldElement
            Get
                Return _currentField
            End Get
            Set(ByVal value As FieldElement)
                ' Order matters: OnCurrentItemChanged refreshes all rows' pick lists with the new
                ' field before UpdateCurrentFieldChanged rebuilds this row. That refresh may
                ' re-apply this row's previous operator, but UpdateCurrentFieldChanged runs last
                ' and reselects the first operator for the new field.
                OnCurrentItemChanging()
                _currentField = value
                OnCurrentItemChanged()
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(CurrentField))
                UpdateCurrentFieldChanged()
            End Set
        End Property

        ''' <summary>
        ''' enthält alle Filteroperationen, die für das aktuelle Feld verfügbar sind
        ''' </summary>
        Public Property Operators As ObservableCollection(Of FilterOperator)
            Get
                Return _operators
            End Get
            Set(ByVal value As ObservableCollection(Of FilterOperator))
                SetValue(_operators, value, NameOf(Operators))
            End Set
        End Property


        ''' <summary>
        ''' enthält die aktuelle Filteroperation, die auf das aktuelle Filterfeld angewandt werden soll
        ''' </summary>
        Public Property CurrentOperator As FilterOperator
            Get
                Return _currentOperator
            End Get
            Set(ByVal value As FilterOperator)
                _currentOperator = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(CurrentOperator))
                ' Re-derives the editor flags from the new operator; Nothing leaves them
                ' unchanged.
                UpdateOperatorChanged()
            End Set
        End Property


        ''' <summary>
        ''' enthält einen Filterwert, der mit dem aktuellen Operator verwendet wird
        ''' </summary>
        Public Property FilterValue1 As String
            Get
                ' Stored text that is valid for the field's data type is returned formatted with
                ' its decimal places. Invalid text, such as letters in a numeric field, is
                ' returned as typed so Validate can flag it. ReferenceList values are never
                ' formatted.
                If CurrentField.FilterType <> FilterType.ReferenceList AndAlso Utilities.ValidateDataType.Validate(_filterValue1, CurrentField.DataType, True) Then
                    Return Utilities.Formatting.Format(_filterValue1, CurrentField.DataType, CurrentField.DecimalPlaces, True)
                End If

                Return _filterValue1
            End Get
            Set(ByVal value As String)
                _filterValue1 = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(FilterValue1))
            End Set
        End Property


        ''' <summary>
        ''' invariante Version der Property FilterValue1
        ''' </summary>
        Public Property FilterValue1Invariant As String
            Get
                ' Empty short-circuits, so an empty value is never passed to the converter.
                ' Otherwise the formatted getter value is converted back to invariant.
                If FilterValue1 = "" Then Return ""
                Return ValueToInvariant(FilterValue1)
            End Get
            Set(ByVal value As String)
                If value = "" Then
                    FilterValue1 = ""
                Else
                    FilterValue1 = ValueFromInvariant(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' enthält einen Filterwert, der mit dem aktuellen Operator verwendet wird
        ''' </summary>
        Public Property FilterValue2 As String
            Get
                ' Same formatting rule as FilterValue1, applied to the second bound.
                If CurrentField.FilterType <> FilterType.ReferenceList AndAlso Utilities.ValidateDataType.Validate(_filterValue2, CurrentField.DataType, True) Then
                    Return Utilities.Formatting.Format(_filterValue2, CurrentField.DataType, CurrentField.DecimalPlaces, True)
                End If

                Return _filterValue2
            End Get
            Set(ByVal value As String)
                _filterValue2 = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(FilterValue2))
            End Set
        End Property

        ''' <summary>
        ''' invariante Version der Property FilterValue2
        ''' </summary>
        Public Property FilterValue2Invariant As String
            Get
                If Me.FilterValue2 = "" Then Return ""
                Return ValueToInvariant(Me.FilterValue2)
            End Get
            Set(ByVal value As String)
                If value = "" Then
                    FilterValue2 = ""
                Else
                    FilterValue2 = ValueFromInvariant(value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' enthält einen Filterwert, der mit dem aktuellen Operator verwendet wird
        ''' </summary>
        Public Property CalculationValue As String
            Get
                ' Unlike FilterValue1, this has no ReferenceList exception and uses the
                ' calculation's data type and decimal places; CurrentField must be set.
                If Utilities.ValidateDataType.Validate(_calculationValue, CurrentField.CalculationDataType, True) Then
                    Return Utilities.Formatting.Format(_calculationValue, CurrentField.CalculationDataType, CurrentField.CalculationDecimalPlaces, True)
                End If

                Return _calculationValue
            End Get
            Set(ByVal value As String)
                _calculationValue = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(CalculationValue))
            End Set
        End Property

        ''' <summary>
        ''' invariante Version der Property CalculationValue
        ''' </summary>
        Public Property CalculationValueInvariant As String
            Get
                ' Same conversion as the calculation branch of ValueToInvariant, but applied
                ' whatever the field's FilterType is.
                If Me.CalculationValue = "" Then Return ""
                Return Utilities.Conversion.ToString(Utilities.Conversion.Convert(Me.CalculationValue, Me.CurrentField.CalculationDataType, True), False, Me.CurrentField.CalculationDataType)
            End Get
            Set(ByVal value As String)
                If value = "" Then
                    CalculationValue = ""
                Else
                    ' Invariant to display form using CalculationDataType, the inverse of the
                    ' getter.
                    CalculationValue = Utilities.Conversion.ToString(Utilities.Conversion.Convert(value, Me.CurrentField.CalculationDataType, False), True, Me.CurrentField.CalculationDataType)
                End If
            End Set
        End Property

        Public Property MultiFilterSettings As MultiValueComboBoxViewModel
            Get
                Return _multiFilterSettings
            End Get
            Set(ByVal value As MultiValueComboBoxViewModel)
                ' Each assignment raises ContentChanged, so the parent sees an editor swap as a
                ' content change.
                _multiFilterSettings = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(MultiFilterSettings))
            End Set
        End Property

        Public Property DataReferenceSettings As DataReferenceComboBoxViewModel
            Get
                Return _dataReferenceSettings
            End Get
            Set(ByVal value As DataReferenceComboBoxViewModel)
                ' Each assignment raises ContentChanged, so the parent sees an editor swap as a
                ' content change.
                _dataReferenceSettings = value
                RaiseEvent ContentChanged(Me, EventArgs.Empty)
                OnPropertyChanged(NameOf(DataReferenceSettings))
            End Set
        End Property

        Public Property IsOperatorVisible As Boolean
            Get
                Return _isOperatorVisible
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isOperatorVisible, value, NameOf(IsOperatorVisible))
            End Set
        End Property

        Public Property IsPlain As Boolean
            Get
                Return _isPlain
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isPlain, value, NameOf(IsPlain))
            End Set
        End Property

        Public Property IsFilterBetween As Boolean
            Get
                Return _isFilterBetween
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isFilterBetween, value, NameOf(IsFilterBetween))
            End Set
        End Property

        Public Property IsCalculation As Boolean
            Get
                Return _isCalculation
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isCalculation, value, NameOf(IsCalculation))
            End Set
        End Property

        Public Property HasDataReference As Boolean
            Get
                Return _hasDataReference
            End Get
            Set(ByVal value As Boolean)
                SetValue(_hasDataReference, value, NameOf(HasDataReference))
            End Set
        End Property

        Public Property HasDataClass As Boolean
            Get
                Return _hasDataClass
            End Get
            Set(ByVal value As Boolean)
                SetValue(_hasDataClass, value, NameOf(HasDataClass))
            End Set
        End Property

        Public Property HasDataClass2 As Boolean
            Get
                Return _hasDataClass2
            End Get
            Set(ByVal value As Boolean)
                SetValue(_hasDataClass2, value, NameOf(HasDataClass2))
            End Set
        End Property

        Public Property IsDataReferenceEditable As Boolean
            Get
                Return _isDataReferenceEditable
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isDataReferenceEditable, value, NameOf(IsDataReferenceEditable))
            End Set

        End Property

        Public Property IsMultiselect As Boolean
            Get
                Return _isMultiselect
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isMultiselect, value, NameOf(IsMultiselect))
            End Set
        End Property

        Public Property IsLoading As Boolean
            Get
                Return _isLoading
            End Get
            Set(ByVal value As Boolean)
                ' Plain field without change notification; only OnCurrentItemChanged and the
                ' constructor read or write it.
                _isLoading = value
            End Set
        End Property

        Public Property RemoveFilterCommand As ICommand
            Get
                Return _removeFilterCommand
            End Get
            Set(ByVal value As ICommand)
                SetValue(_removeFilterCommand, value, NameOf(RemoveFilterCommand))
            End Set
        End Property
        Public Property AddFilterCommand As ICommand
            Get
                Return _addFilterCommand
            End Get
            Set(ByVal value As ICommand)
                SetValue(_addFilterCommand, value, NameOf(AddFilterCommand))
            End Set
        End Property

#End Region
#Region "Commands"

        Private _removeFilterCommand As ICommand
        Private _addFilterCommand As ICommand

        ''' <summary>
        ''' Runs in the base constructor after the first field is selected, so the command
        ''' properties are only set once construction is finished.
        ''' </summary>
        Private Sub InitCommands()
            Me.RemoveFilterCommand = New DelegateCommand(AddressOf OnRemoveFilterCommand)
            Me.AddFilterCommand = New DelegateCommand(AddressOf OnAddFilterCommand)
        End Sub


        ''' <summary>
        ''' Clears the field's filter state and removes this row. If the list becomes empty, a fresh
        ''' row is added so at least one remains. The remaining rows' pick lists are then rebuilt,
        ''' making the removed row's field available again.
        ''' </summary>
        Private Sub OnRemoveFilterCommand(parameters As Object)
            RemoveCurrentSettings()
            If Not _parent Is Nothing Then
                Me._parent.FilterItems.Remove(Me)
                If Me._parent.FilterItems.Count = 0 Then
                    Me._parent.FilterItems.Add(New FilterSettingsItem(Me._parent))
                End If
                OnCurrentItemChanged()
            End If
        End Sub

        ''' <summary>
        ''' Does nothing once there are as many rows as fields, because every field would already be
        ''' taken. The new row goes directly after this one; IndexOf returns -1 when this row is no
        ''' longer in the list, and nothing is added.
        ''' </summary>
        Private Sub OnAddFilterCommand(parameters As Object)
            If _parent Is Nothing Then Return
            If _parent.FilterItems.Count = _parent.FieldsSource.Count Then Return
            Dim index As Integer = _parent.FilterItems.IndexOf(Me)
            If index <> -1 Then
                _parent.FilterItems.Insert(index + 1, New FilterSettingsItem(_parent))
                OnCurrentItemChanged()
            End If
        End Sub


#End Region

#Region "Validation"

        ''' <summary>
        ''' Per-property error text for bound values. ReferenceList fields are not checked, because
        ''' their values are selection keys, not typed input. Properties other than the three value
        ''' properties produce no error.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String
            If _isInitializing Then
                _isInitializing = False
                Return Nothing
            End If

            Dim hasError As Boolean = False

            If Not CurrentField Is Nothing AndAlso CurrentField.FilterType <> FilterType.ReferenceList Then
                Select Case propertyName
                    Case NameOf(FilterValue1)
                        hasError = Not Utilities.ValidateDataType.Validate(FilterValue1, CurrentField.DataType, True)
                    Case NameOf(FilterValue2)
                        hasError = Not Utilities.ValidateDataType.Validate(FilterValue2, CurrentField.DataType, True)
                    Case NameOf(CalculationValue)
                        hasError = Not Utilities.ValidateDataType.Validate(CalculationValue, CurrentField.CalculationDataType, True)
                End Select
            End If

            If hasError Then
                Return My.Resources.PleaseEnterValidValue
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Whole-row check driven by the operator. For IsBetween, both bounds must be valid: a
        ''' valid FilterValue1 with an invalid FilterValue2 gives True through Or. ReferenceList
        ''' fields only need a non-empty FilterValue1. Without an operator the row reports no
        ''' errors.
        ''' </summary>
        Public ReadOnly Property HasErrors As Boolean
            Get
                If Not CurrentOperator Is Nothing Then
                    Select Case CurrentOperator.Key
                        Case FilterType.IsBetween
                            Return Not Utilities.ValidateDataType.Validate(FilterValue1, CurrentField.DataType, True) Or
                                    Not Utilities.ValidateDataType.Validate(FilterValue2, CurrentField.DataType, True)
                        Case FilterType.Calculation
                            Return Not Utilities.ValidateDataType.Validate(CalculationValue, CurrentField.CalculationDataType, True)
                        Case Else
                            If CurrentField.FilterType = FilterType.ReferenceList Then
                                If Not FilterValue1 Is Nothing AndAlso Not String.IsNullOrEmpty(FilterValue1) Then
                                    Return False
                                End If
                                Return True
                            Else
                                Return Not Utilities.ValidateDataType.Validate(FilterValue1, CurrentField.DataType, True)
                            End If
                    End Select
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Re-raises PropertyChanged only for the values the current operator uses, so bound views
        ''' re-read those values and their validation.
        ''' </summary>
        Public Sub UpdateValidation()
            If Not CurrentOperator Is Nothing Then
                Select Case CurrentOperator.Key
                    Case FilterType.IsBetween
                        OnPropertyChanged(NameOf(FilterValue1))
                        OnPropertyChanged(NameOf(FilterValue2))
                    Case FilterType.Calculation
                        OnPropertyChanged(NameOf(CalculationValue))
                    Case Else
                        OnPropertyChanged(NameOf(FilterValue1))
                End Select
            End If
        End Sub


#End Region

#Region "Maintain SourceFields"

        ''' <summary>
        ''' Builds the initial pick list: all fields ordered by Title, then trimmed of fields used
        ''' by other rows.
        ''' </summary>
        Private Sub FillSourceFields()
            If Me.Fields Is Nothing Then Return
            If Me.Fields.Count = 0 Then Return

            For Each field In Me.Fields.OrderBy(Function(f) f.Title)
                _sourcefields.Add(field)
            Next
            TrimSourceFields()
        End Sub

        ''' <summary>
        ''' Refill used by OnCurrentItemChanged. The field is reassigned before TrimSourceFields so
        ''' the trim keeps it. The saved operator is restored only for non-multiselect fields,
        ''' because reassigning the field resets the operator and multiselect fields use a fixed
        ''' ReferenceList operator.
        ''' </summary>
        Private Sub FillSourceFields(field As FieldElement, op As FilterOperator)
            If Me.Fields Is Nothing Then Return
            If Me.Fields.Count = 0 Then Return

            For Each f In Me.Fields.OrderBy(Function(f1) f1.Title)
                _sourcefields.Add(f)
            Next
            CurrentField = field
            If Not FilterHelper.IsMultiselectFilterField(CurrentField) Then
                CurrentOperator = op
            End If

            TrimSourceFields()
        End Sub

        ''' <summary>
        ''' Removes every field chosen by a row in FilterItems, except this row's own field, matched
        ''' by Name. Example: rows A on X and B on Y; B's list loses X and keeps Y. The loop stops
        ''' at the first row without a field, so rows after it are not considered.
        ''' </summary>
        Private Sub TrimSourceFields()
            For Each existFilterItem In Me._parent.FilterItems
                If existFilterItem.CurrentField Is Nothing Then
                    Return
                Else
                    If CurrentField Is Nothing Then
                        _sourcefields.Remove(existFilterItem.CurrentField)
                    ElseIf Not existFilterItem.CurrentField.Name.Equals(CurrentField.Name) Then
                        _sourcefields.Remove(existFilterItem.CurrentField)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Rebuilds the pick list of every row, stopping at the first row without a field. Each
        ''' row's IsLoading is set during its own refill, so the CurrentField reassignment inside
        ''' FillSourceFields does not start this refresh again. Field and operator are captured
        ''' first because refilling resets them.
        ''' </summary>
        Public Sub OnCurrentItemChanged()
            If Not IsLoading Then

                For Each existFilterItem In Me._parent.FilterItems
                    If existFilterItem.CurrentField Is Nothing Then
                        Return
                    Else
                        existFilterItem.IsLoading = True
                        Dim field = existFilterItem.CurrentField
                        Dim fop = existFilterItem.CurrentOperator
                        existFilterItem.SourceFields.Clear()
                        existFilterItem.FillSourceFields(field, fop)
                        existFilterItem.IsLoading = False
                    End If
                Next
            End If
        End Sub

        Private Sub OnCurrentItemChanging()
        End Sub

#End Region

#Region "EventHandling"

        ''' <summary>
        ''' Stores the multi-selection on both the shared field element and this row. The second
        ''' value is cleared because a multi-selection uses only the first.
        ''' </summary>
        Private Sub OnMultiFilterSettingsChanged(sender As Object, e As EventArgs)
            CurrentField.FilterValue1 = Me.MultiFilterSettings.Value
            Me.FilterValue1 = Me.MultiFilterSettings.Value
            CurrentField.FilterValue2 = ""
            Me.FilterValue2 = ""
            RaiseEvent ContentChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnDataReferenceSettingsChanged(sender As Object, e As EventArgs)
            ' The raw selection goes to the shared field; FilterValue1Invariant converts it for
            ' the row, which leaves ReferenceList values unchanged.
            CurrentField.FilterValue1 = Me.DataReferenceSettings.SelectedFilter
            Me.FilterValue1Invariant = Me.DataReferenceSettings.SelectedFilter
            CurrentField.FilterValue2 = ""
            Me.FilterValue2 = ""
            RaiseEvent ContentChanged(Me, EventArgs.Empty)
        End Sub


        ''' <summary>
        ''' The shared field receives the editor's invariant value, and the row receives its display
        ''' value.
        ''' </summary>
        Private Sub OnDataClassSettingsChanged(sender As Object, e As EventArgs)
            CurrentField.FilterValue1 = Me.DataClass.ViewModel.Field1.ValueInvariant
            Me.FilterValue1 = Me.DataClass.ViewModel.Field1.Value
            RaiseEvent ContentChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Same as the first data class handler, for the upper bound of a between filter.
        ''' </summary>
        Private Sub OnDataClass2SettingsChanged(sender As Object, e As EventArgs)
            CurrentField.FilterValue2 = Me.DataClass2.ViewModel.Field1.ValueInvariant
            Me.FilterValue2 = Me.DataClass2.ViewModel.Field1.Value
            RaiseEvent ContentChanged(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Events"
        ''' <summary>
        ''' Raised with this row as sender when its field, operator, values or editors change.
        ''' </summary>
        Public Event ContentChanged As EventHandler
#End Region


    End Class

End Namespace
