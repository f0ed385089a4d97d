' Backs one row of a filter list owned by a FilterConfigurationViewModel2: the row picks a field,
' an operator and one or two values, and writes the resulting filter type and values back onto the
' chosen FieldElement. Setting CurrentField drives everything: UpdateCurrentFieldChanged rebuilds
' the editor that fits the field (multi-select list, data-reference combo, data-class controls or
' plain text boxes), then fills the operator list, and setting CurrentOperator in turn sets the
' visibility flags through UpdateOperatorChanged. Rows share the parent's FilterItems and
' FieldsSource, and OnCurrentItemChanged refills every row's SourceFields so that a field chosen
' in one row is not offered in the others. Values are kept as display text and converted to and
' from an invariant form through the Invariant properties, and ContentChanged fires on most edits.
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Special

Namespace [Shared].Controls.FilterConfiguration

    ''' <summary>
    ''' Inherits SetValue, OnPropertyChanged and the Validate hook from ViewModelBase; properties
    ''' stored through SetValue do not raise ContentChanged, while the hand-written setters do.
    ''' </summary>
    Friend Class FilterSettingsItem2 : Inherits ViewModelBase

#Region " Class members "

#Region " U Parent member "
    ''' <summary>
    ''' Owning list view model; set once in Initialize, which rejects Nothing, and used for
    ''' FieldsSource, FilterItems, Presenter and SynchronizationContext.
    ''' </summary>
    Private _parent As FilterConfigurationViewModel2
#End Region

#Region " U OperatorsComplete member "
    ''' <summary>
    ''' Full operator catalogue from which FillOperators picks the operators that fit the current
    ''' field's calculation title, data type and data reference.
    ''' </summary>
    Private _operatorsComplete As FilterOperatorCollection
#End Region

#Region " U IsInitializing member "
    ''' <summary>
    ''' True from Initialize until the first call to Validate, which consumes it to skip exactly one
    ''' validation request.
    ''' </summary>
    Private _isInitializing As Boolean
#End Region

#Region " U DataClass members "
    ''' <summary>
    ''' Data-class editor for the first value; DataClass2 is a second instance over the same field
    ''' that edits the second value of a Between filter.
    ''' </summary>
    Private _dataClass As DataClassControl

    Private _dataClass2 As DataClassControl
#End Region

#Region " U AppInfo member "
    Private _appInfo As Renlarex.Shared.RealTimeData.Common.ApplicationContext
#End Region

#Region " U Fields member "

    ''' <summary>
    ''' Same collection instance as the parent's FieldsSource, so every row sees one shared list of
    ''' all fields.
    ''' </summary>
    Private _fields As ObjectModel.ObservableCollection(Of FieldElement)
#End Region

#Region " U SourceFields member "

    ''' <summary>
    ''' This row's own choice list: Fields sorted by Title minus the fields other rows already hold,
    ''' rebuilt by FillSourceFields.
    ''' </summary>
    Private _sourcefields As ObjectModel.ObservableCollection(Of FieldElement)
#End Region

#Region " U CurrentField member "

    Private _currentField As FieldElement
#End Region

#Region " U Operators member "
    Private _operators As ObjectModel.ObservableCollection(Of FilterOperator)
#End Region

#Region " U CurrentOperator member "
    Private _currentOperator As FilterOperator
#End Region

#Region " U FilterValue1 member "
    ''' <summary>
    ''' Display-form text of the first value; the getter formats it and FilterValue1Invariant
    ''' converts it.
    ''' </summary>
    Private _filterValue1 As String
#End Region

#Region " U FilterValue2 member "

    Private _filterValue2 As String
#End Region

#Region " U CalculationValue member "
    Private _calculationValue As String
#End Region

#Region " U MultiFilterSettings member "
    Private _multiFilterSettings As MultiValueComboBoxViewModel
#End Region

#Region " U DataReferencceSettings member "
    Private _dataReferenceSettings As DataReferenceComboBoxViewModel2
#End Region

#Region " U IsOperatorVisible member "
    Private _isOperatorVisible As Boolean
#End Region

#Region " U IsPlain member "
    ''' <summary>
    ''' True when the plain text editor should show; cleared for calculation, multi-select and the
    ''' two reverse reference-list operators, and when data-class editors take over.
    ''' </summary>
    Private _isPlain As Boolean
#End Region

#Region " U IsFilterBetween member "
    ''' <summary>
    ''' Set for Between by UpdateOperatorChanged but cleared again when DataClass2 takes over the
    ''' second value.
    ''' </summary>
    Private _isFilterBetween As Boolean
#End Region

#Region " U IsCalculation member "
    Private _isCalculation As Boolean
#End Region

#Region " U HasDataReference member "
    Private _hasDataReference As Boolean
#End Region

#Region " U HasDataClass member "
    Private _hasDataClass As Boolean

    Private _hasDataClass2 As Boolean
#End Region

#Region " U IsDataReferenceEditable member "
    Private _isDataReferenceEditable As Boolean
#End Region

#Region " U IsMultiselect member "
    Private _isMultiselect As Boolean
#End Region

#Region " U IsLoading member "
    ''' <summary>
    ''' Reentrancy guard: while True, OnCurrentItemChanged returns at once; OnCurrentItemChanged
    ''' sets it on each row it refills.
    ''' </summary>
    Private _isLoading As Boolean
#End Region

#Region " U RemoveFilterCommand member "
    Private _removeFilterCommand As ICommand
#End Region

#Region " U AddFilterCommand member "
    Private _addFilterCommand As ICommand
#End Region

#End Region

#Region " Class events "
    ''' <summary>
    ''' Raised on most field, operator, value and editor changes so listeners can react to any edit
    ''' of the row; the flag and command properties do not raise it.
    ''' </summary>
    Public Event ContentChanged As EventHandler
#End Region

#Region " Constructors "

#Region " U With parent "
    ''' <summary>
    ''' Creates an empty row; Initialize picks the first still-unused field for it.
    ''' </summary>
    Public Sub New(ByVal parent As FilterConfigurationViewModel2)
        MyBase.New()

        Initialize(Nothing, parent)
    End Sub
#End Region

#Region " U With field "
    ''' <summary>
    ''' Restores a row from a saved field: the field's name is looked up in Fields and the matching
    ''' element becomes CurrentField, so Fields must contain an element with that name.
    ''' </summary>
    Public Sub New(ByVal field As FieldElement, ByVal parent As FilterConfigurationViewModel2)
        MyBase.New()

        Initialize(field, parent)
        If field Is Nothing Then Exit Sub

        ' value1 may lose its wildcards below before it is written back to the field and shown.
        Dim value1 As String = field.FilterValue1

        If field IsNot Nothing Then
            ' Replaces the passed object with the shared instance from Fields, which rebuilds the
            ' editors a second time for that instance.
            Me.CurrentField = (From p As FieldElement In Me.Fields
                              Where p.Name.Equals(field.Name)
                              ).FirstOrDefault()
            ' Indexed string filters are edited without wildcards, so TrimAnyStringWildcards
            ' strips them before the value reaches the field and the editor.
            If Me.CurrentField.FilterType = FilterType.IndexedString OrElse
               Me.CurrentField.FilterType = FilterType.IndexedFootString Then
                value1 = FilterHelper.TrimAnyStringWildcards(value1)
            End If

            Me.CurrentField.FilterValue1 = value1
            Me.CurrentField.FilterValue2 = field.FilterValue2
        End If

        ' The operator is matched by the saved field's FilterType, overriding the first operator
        ' FillOperators chose; if no key matches, CurrentOperator becomes Nothing and
        ' UpdateOperatorChanged returns early.
        Me.CurrentOperator = (From p As FilterOperator In Me.Operators
                              Where p.Key = field.FilterType).FirstOrDefault()

        ' Values arrive in invariant form and are converted to display text according to
        ' CurrentField.FilterType.
        Me.FilterValue1Invariant = value1
        Me.FilterValue2Invariant = field.FilterValue2
        Me.CalculationValue = field.CalculationValue
    End Sub
#End Region

#End Region

#Region " Initialization "
    ''' <summary>
    ''' Shared setup for both constructors. SourceFields is filled before CurrentField is chosen
    ''' because the default field is its first entry; setting CurrentField then rebuilds editors and
    ''' operators, and the commands are created only after that.
    ''' </summary>
    Private Sub Initialize(ByVal field As FieldElement, ByVal parent As FilterConfigurationViewModel2)
        Me._isInitializing = True

        If parent Is Nothing Then Throw New ArgumentNullException("parent")

        Me._parent = parent

        ' Drops editors of a previous setup and unhooks the multi-select handler so the old object
        ' no longer calls back into this row.
        If Me.MultiFilterSettings IsNot Nothing Then
            ' clean old object
            RemoveHandler Me.MultiFilterSettings.SelectedItemsChanged, AddressOf Me.OnMultiFilterSettingsChanged
            Me.MultiFilterSettings = Nothing
        End If
        If Me.DataReferenceSettings IsNot Nothing Then
            Me.DataReferenceSettings.Dispose()
            Me.DataReferenceSettings = Nothing
        End If

        Me._operatorsComplete = New FilterOperatorCollection

        Me.Operators = New ObjectModel.ObservableCollection(Of FilterOperator)

        ' Fields shares the parent's collection reference; SourceFields gets a new, row-owned
        ' collection.
        Me._fields = Me._parent.FieldsSource
        Me._sourcefields = New ObjectModel.ObservableCollection(Of FieldElement)

        Me.FillSourceFields()

        ' Without a given field, the first unused field by title is taken; with none left
        ' CurrentField stays Nothing and every editor flag ends False.
        If field Is Nothing Then
            Me.CurrentField = If(Me.SourceFields IsNot Nothing AndAlso Me.SourceFields.Count > 0,
                                 Me.SourceFields.FirstOrDefault(),
                                 Nothing)
        Else
            Me.CurrentField = field
        End If
        ' IsLoading is already False for a new row, so the CurrentField assignment above has also
        ' refreshed every existing row's SourceFields through OnCurrentItemChanged.
        Me.IsLoading = False

        Me.InitCommands()

        ' Re-applies the operator-dependent flags once more after setup.
        Me.UpdateOperatorChanged()
    End Sub

    ''' <summary>
    ''' Replaces the multi-select model with a fresh one, moving the SelectedItemsChanged handler to
    ''' the new instance so only it reports back.
    ''' </summary>
    Private Sub LoadMultiselect()
        If Me.MultiFilterSettings IsNot Nothing Then RemoveHandler Me.MultiFilterSettings.SelectedItemsChanged, AddressOf Me.OnMultiFilterSettingsChanged

        Me.MultiFilterSettings = New MultiValueComboBoxViewModel(MultiValueComboBoxViewModel.CreateStandardMetadata, True)
        AddHandler Me.MultiFilterSettings.SelectedItemsChanged, AddressOf Me.OnMultiFilterSettingsChanged

        Me.IsMultiselect = True
    End Sub

    ''' <summary>
    ''' Switches a field with a data reference into multi-select mode and gives it a new
    ''' data-reference combo seeded with the field's current FilterValue1.
    ''' </summary>
    Private Sub LoadDataReferences()
        If Me.CurrentField Is Nothing OrElse Me.CurrentField.DataReference Is Nothing Then Exit Sub

        '' check data type and convert data if neccessary
        If Me.CurrentField.DataType = DataTypeExtended.DateTime AndAlso
           Me.CurrentField.FilterValue1 = "0" Then
            ' A DateTime value stored as "0" is emptied before the combo is seeded with it; the
            ' same is done for the second value.
            Me.CurrentField.FilterValue1 = ""
        End If
        If Me.CurrentField.DataType = DataTypeExtended.DateTime AndAlso
           Me.CurrentField.FilterValue2 = "0" Then
            Me.CurrentField.FilterValue2 = ""
        End If

        Me.CurrentField.FilterType = FilterType.FilterMultiSelect
        Me.CurrentField.IsFilterActive = True

        ' The old combo is unhooked and disposed before replacement so it stops raising
        ' SelectionChanged into this row.
        If Me.DataReferenceSettings IsNot Nothing Then
            RemoveHandler Me.DataReferenceSettings.SelectionChanged, AddressOf Me.OnDataReferenceSettingsChanged
            Me.DataReferenceSettings.Dispose()
        End If

        Me.DataReferenceSettings = New DataReferenceComboBoxViewModel2(Me._parent.Presenter, New DataPartField(Me.CurrentField), Me.CurrentField.FilterValue1, Me._parent.Presenter.ServiceGuid)

        Me.DataReferenceSettings.Visibility = Windows.Visibility.Visible
        Me.DataReferenceSettings.ServiceGuid = Me._parent.Presenter.ServiceGuid

        AddHandler Me.DataReferenceSettings.SelectionChanged, AddressOf Me.OnDataReferenceSettingsChanged

        ' Runs after the combo is created so IsDataReferenceEditable matches the new field's
        ' reference.
        Me.UpdateDataReferenceSettings()
        Me.HasDataReference = True

        Me.FilterValue1 = CurrentField.FilterValue1
    End Sub

    ''' <summary>
    ''' Flags are reset first so a field without a data class hides both data-class editors.
    ''' </summary>
    Private Sub LoadDataClass()
        Me.HasDataClass = False
        Me.HasDataClass2 = False
        If Me.CurrentField Is Nothing OrElse Me.CurrentField.DataClass Is Nothing Then Exit Sub

        ' Send runs CreateDataClassSettings synchronously on the parent's synchronization context,
        ' so the controls are created there and exist when this method returns.
        Me._parent.SynchronizationContext.Send(AddressOf Me.CreateDataClassSettings, Nothing)
    End Sub

    ''' <summary>
    ''' Derives the editor flags from the operator key. Example: Between gives IsPlain True and
    ''' IsFilterBetween True; Calculation gives IsPlain False, IsCalculation True and copies the
    ''' field's CalculationValue; FilterMultiSelect leaves all three False.
    ''' </summary>
    Private Sub UpdateOperatorChanged()
        ' skip client site error, if this method is invoked during initialization, when CurrentOperator is still nothing
        If Me.CurrentOperator Is Nothing Then Return

        Me.IsPlain = Me.CurrentOperator.Key <> FilterType.Calculation And
                     Me.CurrentOperator.Key <> FilterType.ReferenceListGroupFalseReverse And
                     Me.CurrentOperator.Key <> FilterType.ReferenceListGroupTrueReverse And
                     Me.CurrentOperator.Key <> FilterType.FilterMultiSelect

        Me.IsFilterBetween = Me.CurrentOperator.Key = FilterType.Between
        Me.IsCalculation = Me.CurrentOperator.Key = FilterType.Calculation
        If Me.IsCalculation Then Me.CalculationValue = Me.CurrentField.CalculationValue

        ' Data-class editors replace the plain editors, so they are re-applied for the new operator.
        If Me.CurrentField IsNot Nothing AndAlso Me.CurrentField.DataClass IsNot Nothing Then
            ' HasDataClass2 is cleared first so that switching away from Between hides the second
            ' data-class editor.
            Me.HasDataClass2 = False
            Me.UpdateDataClassSettings()
        End If
    End Sub

    ''' <summary>
    ''' Lets the data-class controls replace the plain editors and pushes the field's stored values
    ''' into them. With Between, DataClass2 takes the second value and IsFilterBetween is cleared to
    ''' hide the plain second box; this relies on IsFilterBetween having just been set by
    ''' UpdateOperatorChanged. CurrentField must not be Nothing here.
    ''' </summary>
    Private Sub UpdateDataClassSettings()
        If Me.CurrentField.DataClass Is Nothing Then Exit Sub
        If Me.DataClass IsNot Nothing Then
            Me.HasDataClass = True
            Me.IsPlain = False
            Me.DataClass.ViewModel.Field1.ValueInvariant = Me.CurrentField.FilterValue1
        End If

        If Me.IsFilterBetween AndAlso Me.DataClass2 IsNot Nothing Then
            Me.HasDataClass2 = True
            Me.IsPlain = False
            Me.IsFilterBetween = False
            Me.DataClass2.ViewModel.Field1.ValueInvariant = Me.CurrentField.FilterValue2
        End If
    End Sub

    Private Sub UpdateDataReferenceSettings()
        If Me.CurrentField Is Nothing OrElse Me.CurrentField.DataReference Is Nothing OrElse Me.CurrentField.DataReference Is Nothing Then Exit Sub

        Me.IsDataReferenceEditable = Me.CurrentField.DataReference.IsExtensible
    End Sub

    ''' <summary>
    ''' Rebuilds the row for a new field in a fixed order: reset all flags, choose multi-select or
    ''' plain, then data reference, then data class, and only then FillOperators, whose
    ''' IsOperatorVisible reads HasDataReference and IsMultiselect set by the earlier steps.
    ''' FillOperators also sets CurrentOperator, which reruns UpdateOperatorChanged and so replaces
    ''' the IsPlain chosen here.
    ''' </summary>
    Private Sub UpdateCurrentFieldChanged()
        ' Clears the previous field's operators and multi-select items; the multi-select model
        ' itself is replaced by LoadMultiselect when the new field needs one.
        If Me.Operators.Count > 0 Then Me.Operators.Clear()
        If Me.MultiFilterSettings IsNot Nothing AndAlso Me.MultiFilterSettings.Items IsNot Nothing AndAlso Me.MultiFilterSettings.Items.Count > 0 Then
            Me.MultiFilterSettings.ClearItems()
        End If

        Me.HasDataReference = False
        Me.IsMultiselect = False
        Me.IsOperatorVisible = False
        Me.IsPlain = False
        Me.IsFilterBetween = False
        Me.IsCalculation = False

        If Me.CurrentField IsNot Nothing Then
            If FilterHelper.IsMultiselectFilterField2(Me.CurrentField) Then
                Me.LoadMultiselect()
                Me.FillMultiFilterSettings()
            Else
                Me.IsPlain = True
            End If
        End If

        ' Returns at once for fields without a data reference; otherwise it forces
        ' FilterMultiSelect on the field and marks the filter active.
        Me.LoadDataReferences()

        Me.LoadDataClass()

        Me.FillOperators()
        Me.UpdateValidation()
    End Sub

    ''' <summary>
    ''' For fields without a data reference, FilterHelper builds the multi-select items from the
    ''' field's data type, indexed infos and current FilterValue1; fields with a reference get their
    ''' choices from the combo made in LoadDataReferences. In both cases the field is switched to
    ''' FilterMultiSelect.
    ''' </summary>
    Private Sub FillMultiFilterSettings()
        If Me.CurrentField Is Nothing Then Exit Sub
        If Me.CurrentField.DataReference Is Nothing Then
            Dim elementExplorer As IHost = If(Me._parent IsNot Nothing AndAlso Me._parent.Presenter IsNot Nothing, Me._parent.Presenter.Host, Nothing)

            FilterHelper.CreateMultiFilterSettings(Me.MultiFilterSettings, currentField.DataType, currentField.DataTypeIndexedInfos, CurrentField.FilterValue1, elementExplorer, Me._parent.Presenter.ServiceGuid)
        End If

        Me.CurrentField.FilterType = FilterType.FilterMultiSelect
        ' This operator is a new FilterOperator, not taken from Operators; FillOperators, which
        ' runs later in UpdateCurrentFieldChanged, replaces it with the first operator of the new
        ' list.
        Me.CurrentOperator = New FilterOperator(FilterType.FilterMultiSelect, Nothing, False)
    End Sub

    ''' <summary>
    ''' The operator list comes from the full catalogue filtered by the field's calculation title,
    ''' data type and data reference, and its first entry becomes CurrentOperator, or Nothing when
    ''' the list is empty.
    ''' </summary>
    Private Sub FillOperators()
        If Me.CurrentField Is Nothing Then Exit Sub

        ' if operator contains drop data references, operator combobox has to be hidden
        Me.IsOperatorVisible = Not Me.HasDataReference AndAlso Not Me.IsMultiselect

        Me.Operators = Me._operatorsComplete.GetOperators(Me.CurrentField.CalculationTitle, Me.CurrentField.DataType, Me.CurrentField.DataReference)
        Me.CurrentOperator = Me.Operators.FirstOrDefault
    End Sub
#End Region

#Region " Remove current settings "
    ''' <summary>
    ''' Withdraws the row's filter from its field: the combo selection is emptied and the field is
    ''' marked NoFilter and inactive before the row leaves the list.
    ''' </summary>
    Private Sub RemoveCurrentSettings()
        If Me.CurrentField Is Nothing Then Exit Sub

        If Me.DataReferenceSettings IsNot Nothing Then Me.DataReferenceSettings.SetSelectedFilter("")

        Me.CurrentField.FilterType = FilterType.NoFilter
        Me.CurrentField.IsFilterActive = False
    End Sub
#End Region

#Region " Value convertion methods "
    ''' <summary>
    ''' Converts invariant text to display text with the type matching the field's FilterType:
    ''' CalculationDataType for calculations, DataType otherwise; multi-select values pass through
    ''' unchanged. ValueToInvariant calls the same conversions with both boolean flags flipped.
    ''' </summary>
    Private Function ValueFromInvariant(ByVal valueInvariant As String) As String
        If Me.CurrentField.FilterType = FilterType.Calculation Then
            Return Conversion.ToString(Conversion.Convert(valueInvariant, Me.CurrentField.CalculationDataType, False), True, Me.CurrentField.CalculationDataType)
        ElseIf Me.CurrentField.FilterType = FilterType.FilterMultiSelect Then
            Return valueInvariant
        End If
        Return Conversion.ToString(Conversion.Convert(valueInvariant, Me.CurrentField.DataType, False), True, Me.CurrentField.DataType)
    End Function

    ''' <summary>
    ''' Mirror of ValueFromInvariant with the same type choice and flipped flags; multi-select
    ''' values pass through, so a selection string keeps its exact form.
    ''' </summary>
    Private Function ValueToInvariant(ByVal valueVariant As String) As String
        If Me.CurrentField.FilterType = FilterType.Calculation Then
            Return Conversion.ToString(Conversion.Convert(valueVariant, Me.CurrentField.CalculationDataType, True), False, Me.CurrentField.CalculationDataType)
        ElseIf Me.CurrentField.FilterType = FilterType.FilterMultiSelect Then
            Return valueVariant
        End If
        Return Conversion.ToString(Conversion.Convert(valueVariant, Me.CurrentField.DataType, True), False, Me.CurrentField.DataType)
    End Function
#End Region

#Region " Class properties "

#Region " U DataClass property "
    ''' <summary>
    ''' Both data-class setters raise ContentChanged before storing the value, so a handler that
    ''' reads the property during the event still sees the previous control.
    ''' </summary>
    Public Property DataClass() As DataClassControl
        Get
            Return Me._dataClass
        End Get
        Set(ByVal value As DataClassControl)

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            Me.SetValue(Of DataClassControl)(Me._dataClass, value, "DataClass")
        End Set
    End Property

    Public Property DataClass2() As DataClassControl
        Get
            Return Me._dataClass2
        End Get
        Set(ByVal value As DataClassControl)

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            Me.SetValue(Of DataClassControl)(Me._dataClass2, value, "DataClass2")
        End Set
    End Property
#End Region

#Region " U AppInfo property "
    Public Property AppInfo() As Renlarex.Shared.RealTimeData.Common.ApplicationContext
        Get
            Return Me._appInfo
        End Get
        Set(ByVal value As Renlarex.Shared.RealTimeData.Common.ApplicationContext)
            Me._appInfo = value
        End Set
    End Property
#End Region

#Region " U Fields property "

    Public Property Fields() As ObjectModel.ObservableCollection(Of FieldElement)
        Get
            Return Me._fields
        End Get
        Set(ByVal value As ObjectModel.ObservableCollection(Of FieldElement))
            Me.SetValue(Of ObjectModel.ObservableCollection(Of FieldElement))(Me._fields, value, "Fields")
        End Set
    End Property

    ''' <summary>
    ''' Read-only for bindings; FillSourceFields adds to it, TrimSourceFields removes from it and
    ''' OnCurrentItemChanged clears it.
    ''' </summary>
    Public ReadOnly Property SourceFields() As ObjectModel.ObservableCollection(Of FieldElement)
        Get
            Return Me._sourcefields
        End Get
    End Property

    ''' <summary>
    ''' Every assignment, even of the same field, refreshes all rows' SourceFields through
    ''' OnCurrentItemChanged (unless IsLoading) and then rebuilds this row's editors and operators
    ''' through UpdateCurrentFieldChanged.
    ''' </summary>
    Public Property CurrentField() As FieldElement
        Get
            Return Me._currentField
        End Get
        Set(ByVal value As FieldElement)

            OnCurrentItemChanging()

            Me._currentField = value

            OnCurrentItemChanged()

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("CurrentField")
            OnPropertyChanged("CurrentField")

            Me.UpdateCurrentFieldChanged()
        End Set
    End Property
#End Region

#Region " U Operators property "
    Public Property Operators() As ObjectModel.ObservableCollection(Of FilterOperator)
        Get
            Return Me._operators
        End Get
        Set(ByVal value As ObjectModel.ObservableCollection(Of FilterOperator))
            Me.SetValue(Of ObjectModel.ObservableCollection(Of FilterOperator))(Me._operators, value, "Operators")
        End Set
    End Property
#End Region

#Region " U CurrentOperator property "
    ''' <summary>
    ''' No equality check: reassigning the same operator still raises ContentChanged and recomputes
    ''' the editor flags.
    ''' </summary>
    Public Property CurrentOperator() As FilterOperator
        Get
            Return Me._currentOperator
        End Get
        Set(ByVal value As FilterOperator)
            Me._currentOperator = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("CurrentOperator")

            Me.UpdateOperatorChanged()
        End Set
    End Property
#End Region

#Region " U FilterValue1 property "
    ''' <summary>
    ''' The getter formats the stored text for the field's data type and decimal places only when it
    ''' validates, so invalid text is shown as entered; multi-select values are never formatted.
    ''' CurrentField must be set before this is read.
    ''' </summary>
    Public Property FilterValue1() As String
        Get
            '' prevent exception
            If Me.CurrentField.FilterType <> FilterType.FilterMultiSelect AndAlso
               ValidateDataType.Validate(Me._filterValue1, Me.CurrentField.DataType, True) Then
                Return Formatting.Format(Me._filterValue1,
                                     Me.CurrentField.DataType,
                                     Me.CurrentField.DecimalPlaces, True
                                    )
            Else
                Return Me._filterValue1
            End If
        End Get
        Set(ByVal value As String)
            ' Unlike FilterValue2, this setter raises ContentChanged and PropertyChanged even when
            ' the value is unchanged.
            Me._filterValue1 = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("FilterValue1")
        End Set
    End Property

    ''' <summary>
    ''' Converts the displayed, already formatted text, so the invariant result follows the
    ''' formatting in FilterValue1; empty stays empty without conversion.
    ''' </summary>
    Public Property FilterValue1Invariant() As String
        Get
            If Me.FilterValue1 = "" Then Return ""
            Return Me.ValueToInvariant(Me.FilterValue1)
        End Get
        Set(ByVal value As String)
            If value = "" Then
                Me.FilterValue1 = ""
            Else
                Me.FilterValue1 = Me.ValueFromInvariant(value)
            End If
        End Set
    End Property
#End Region

#Region " U FilterValue2 property "

    Public Property FilterValue2() As String
        Get
            '' prevent exception
            If Me.CurrentField.FilterType <> FilterType.FilterMultiSelect AndAlso
               ValidateDataType.Validate(Me._filterValue2, Me.CurrentField.DataType, True) Then
                Return Formatting.Format(Me._filterValue2, Me.CurrentField.DataType, Me.CurrentField.DecimalPlaces, True)
            Else
                Return Me._filterValue2
            End If
        End Get
        Set(ByVal value As String)
            ' Equal values return early, so clearing an already empty value raises neither
            ' ContentChanged nor PropertyChanged.
            If String.Equals(Me._filterValue2, value) Then Exit Property
            Me._filterValue2 = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("FilterValue2")
        End Set
    End Property

    Public Property FilterValue2Invariant() As String
        Get
            If Me.FilterValue2 = "" Then Return ""
            Return Me.ValueToInvariant(Me.FilterValue2)
        End Get
        Set(ByVal value As String)
            If value = "" Then
                Me.FilterValue2 = ""
            Else
                Me.FilterValue2 = Me.ValueFromInvariant(value)
            End If
        End Set
    End Property
#End Region

#Region " U CalculationValue member "

    ''' <summary>
    ''' Formatted with the calculation's own data type and decimal places, independent of the
    ''' field's DataType.
    ''' </summary>
    Public Property CalculationValue() As String
        Get
            If ValidateDataType.Validate(Me._calculationValue, Me.CurrentField.CalculationDataType, True) Then
                Return Formatting.Format(Me._calculationValue, Me.CurrentField.CalculationDataType, Me.CurrentField.CalculationDecimalPlaces, True)
            Else
                Return Me._calculationValue
            End If
        End Get
        Set(ByVal value As String)
            Me._calculationValue = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("CalculationValue")
        End Set
    End Property

    ''' <summary>
    ''' Inlines the calculation branch of ValueToInvariant and ValueFromInvariant, so it always uses
    ''' CalculationDataType whatever the field's FilterType.
    ''' </summary>
    Public Property CalculationValueInvariant() As String
        Get
            If Me.CalculationValue = "" Then Return ""
            Return Conversion.ToString(Conversion.Convert(Me.CalculationValue, Me.CurrentField.CalculationDataType, True), False, Me.CurrentField.CalculationDataType)
        End Get
        Set(ByVal value As String)
            If value = "" Then
                Me.CalculationValue = ""
            Else
                Me.CalculationValue = Conversion.ToString(Conversion.Convert(value, Me.CurrentField.CalculationDataType, False), True, Me.CurrentField.CalculationDataType)
            End If
        End Set
    End Property
#End Region

#Region " U MultiFilterSettings property "
    ''' <summary>
    ''' Assigning raises ContentChanged and PropertyChanged but hooks no events; LoadMultiselect
    ''' attaches SelectedItemsChanged itself.
    ''' </summary>
    Public Property MultiFilterSettings() As MultiValueComboBoxViewModel
        Get
            Return Me._multiFilterSettings
        End Get
        Set(ByVal value As MultiValueComboBoxViewModel)
            Me._multiFilterSettings = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("MultiFilterSettings")
        End Set
    End Property
#End Region

#Region " U DataReferenceSettings property "
    ''' <summary>
    ''' Disposal of a previous combo is done by the callers, Initialize and LoadDataReferences,
    ''' before they assign a new one.
    ''' </summary>
    Public Property DataReferenceSettings() As DataReferenceComboBoxViewModel2
        Get
            Return Me._dataReferenceSettings
        End Get
        Set(ByVal value As DataReferenceComboBoxViewModel2)
            Me._dataReferenceSettings = value

            RaiseEvent ContentChanged(Me, EventArgs.Empty)

            OnPropertyChanged("DataReferenceSettings")
        End Set
    End Property
#End Region

#Region " IsOperatorVisible property "
    Public Property IsOperatorVisible() As Boolean
        Get
            Return Me._isOperatorVisible
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isOperatorVisible, value, "IsOperatorVisible")
        End Set
    End Property
#End Region

#Region " IsPlain property "
    Public Property IsPlain() As Boolean
        Get
            Return Me._isPlain
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isPlain, value, "IsPlain")
        End Set
    End Property
#End Region

#Region " IsFilterBetween property "
    Public Property IsFilterBetween() As Boolean
        Get
            Return Me._isFilterBetween
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isFilterBetween, value, "IsFilterBetween")
        End Set
    End Property
#End Region

#Region " IsCalculation property "
    Public Property IsCalculation() As Boolean
        Get
            Return Me._isCalculation
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isCalculation, value, "IsCalculation")
        End Set
    End Property
#End Region

#Region " HasDataReference property "
    Public Property HasDataReference() As Boolean
        Get
            Return Me._hasDataReference
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._hasDataReference, value, "HasDataReference")
        End Set
    End Property
#End Region

#Region " HasDataClass property "
    Public Property HasDataClass() As Boolean
        Get
            Return Me._hasDataClass
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._hasDataClass, value, "HasDataClass")
        End Set
    End Property

    Public Property HasDataClass2() As Boolean
        Get
            Return Me._hasDataClass2
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._hasDataClass2, value, "HasDataClass2")
        End Set
    End Property
#End Region

#Region " U IsDataReferenceEditable property "
    Public Property IsDataReferenceEditable() As Boolean
        Get
            Return Me._isDataReferenceEditable
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isDataReferenceEditable, value, "IsDataReferenceEditable")
        End Set
    End Property
#End Region

#Region " U IsMultiselect property "
    Public Property IsMultiselect() As Boolean
        Get
            Return Me._isMultiselect
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Of Boolean)(Me._isMultiselect, value, "IsMultiselect")
        End Set
    End Property
#End Region

#Region " U IsLoading property "
    ''' <summary>
    ''' Raises no notification; only OnCurrentItemChanged reads it.
    ''' </summary>
    Public Property IsLoading() As Boolean
        Get
            Return Me._isLoading
        End Get
        Set(ByVal value As Boolean)
            Me._isLoading = value
        End Set
    End Property
#End Region

#Region " U RemoveFilterCommand property "
    Public Property RemoveFilterCommand() As ICommand
        Get
            Return Me._removeFilterCommand
        End Get
        Set(ByVal value As ICommand)
            Me.SetValue(Of ICommand)(Me._removeFilterCommand, value, "RemoveFilterCommand")
        End Set
    End Property
#End Region

#Region " U AddFilterCommand property "
    Public Property AddFilterCommand() As ICommand
        Get
            Return Me._addFilterCommand
        End Get
        Set(ByVal value As ICommand)
            Me.SetValue(Of ICommand)(Me._addFilterCommand, value, "AddFilterCommand")
        End Set
    End Property
#End Region

#End Region

#Region " Command initialization "

    ''' <summary>
    ''' Commands are created on every Initialize, replacing any earlier instances.
    ''' </summary>
    Private Sub InitCommands()
        Me.RemoveFilterCommand = New DelegateCommand(AddressOf Me.OnRemoveFilterCommand)

        Me.AddFilterCommand = New DelegateCommand(AddressOf Me.OnAddFilterCommand)
    End Sub
#End Region

#Region " Command handling "

    ''' <summary>
    ''' Removal order: clear the field's filter, notify the parent, drop the row, keep the list
    ''' non-empty, refresh the remaining rows' field choices, notify again.
    ''' </summary>
    Private Sub OnRemoveFilterCommand(ByVal parameters As Object)
        Me.RemoveCurrentSettings()

        Me._parent.OnRemovingFilterSettingsItem(New FilterSettingsItemRemoveEventArgs(Me))

        If Me._parent IsNot Nothing Then
            Me._parent.FilterItems.Remove(Me)

            ' keep at least one item in list
            If Me._parent.FilterItems.Count = 0 Then Me._parent.FilterItems.Add(New FilterSettingsItem2(Me._parent))

            ' Called on the removed row, but it loops over the parent's remaining rows, so they
            ' are offered the field this row held again.
            Me.OnCurrentItemChanged()
        End If

        Me._parent.OnRemovedFilterSettingsItem(New FilterSettingsItemRemoveEventArgs(Me))
    End Sub

    ''' <summary>
    ''' No row is added when there are as many rows as fields, since a new row would have no unused
    ''' field to pick. The new row goes directly below this one; if this row is no longer in the
    ''' list nothing is added.
    ''' </summary>
    Private Sub OnAddFilterCommand(ByVal parameters As Object)
        If Me._parent Is Nothing OrElse Me._parent.FilterItems.Count = Me._parent.FieldsSource.Count Then Exit Sub

        Dim index As Integer = Me._parent.FilterItems.IndexOf(Me)

        If index <> -1 Then
            Me._parent.FilterItems.Insert(index + 1, New FilterSettingsItem2(Me._parent))

            ' Refreshes every row so the field the new row took is removed from the other rows'
            ' choices.
            Me.OnCurrentItemChanged()
        End If
    End Sub
#End Region

#Region " Error handling "

#Region " Validate "
    ''' <summary>
    ''' Returns a message for an invalid property or Nothing when valid; paths without Return yield
    ''' Nothing for a String function. The first call after Initialize only clears _isInitializing,
    ''' so that request is never reported as an error.
    ''' </summary>
    Protected Overrides Function Validate(ByVal propertyName As String) As String
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        If Me._isInitializing Then
            Me._isInitializing = False

            Exit Function
        End If

        Dim raiseError As Boolean = False
        '' in some cases (Eg. calculation filters) CurrentField can yet be emtpy during validation
        '' in such a case the validation shouldnt take place
        If Me.CurrentField IsNot Nothing Then
            Select Case propertyName
                ' Multi-select rows need any non-empty FilterValue1; other rows must validate
                ' against DataType. MultiFilterSettings and DataReferenceSettings are checked
                ' through FilterValue1 because both editors write their result there.
                Case "FilterValue1", "MultiFilterSettings", "DataReferenceSettings"
                    If Me.CurrentField.FilterType = FilterType.FilterMultiSelect Then
                        raiseError = String.IsNullOrEmpty(Me.FilterValue1)
                    Else
                        raiseError = Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.FilterValue1, Me.CurrentField.DataType, True)
                    End If
                Case "FilterValue2"
                    raiseError = Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.FilterValue2, Me.CurrentField.DataType, True)
                Case "CalculationValue"
                    raiseError = Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.CalculationValue, Me.CurrentField.CalculationDataType, True)
            End Select
        End If
        If raiseError Then
            Return My.Resources.PleaseEnterValidValue
        End If
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    End Function
#End Region

#Region " HasErrors property "
    ''' <summary>
    ''' Summarises validity of the whole row by the current operator: Between needs both values
    ''' valid (either failure gives True), Calculation checks CalculationValue against
    ''' CalculationDataType, and any other operator checks FilterValue1, where a multi-select field
    ''' only needs a non-empty value. A row without a field counts as erroneous; one with a field
    ''' but no operator counts as valid.
    ''' </summary>
    Public ReadOnly Property HasErrors() As Boolean
        Get
            ' prevent exception (Multiselect)
            If Me.CurrentField Is Nothing Then Return True

            ' check if DataType is Between
            If Me.CurrentOperator IsNot Nothing Then
                Select Case Me.CurrentOperator.Key
                    Case FilterType.Between
                        Return Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.FilterValue1, Me.CurrentField.DataType, True) Or
                               Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.FilterValue2, Me.CurrentField.DataType, True)

                    Case FilterType.Calculation
                        Return Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.CalculationValue, Me.CurrentField.CalculationDataType, True)

                    Case Else
                        If Me.CurrentField.FilterType = FilterType.FilterMultiSelect Then
                            If Me.FilterValue1 IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.FilterValue1) Then
                                Return False
                            Else
                                Return True
                            End If
                        End If
                        Return Not Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(Me.FilterValue1, Me.CurrentField.DataType, True)
                End Select
            End If

            Return False
        End Get
    End Property
#End Region

#Region " UpdateValidation "
    ''' <summary>
    ''' Raises change notifications for exactly the value properties the current operator shows;
    ''' multi-select picks MultiFilterSettings or DataReferenceSettings depending on which editor
    ''' the field uses, matching the cases in Validate.
    ''' </summary>
    Public Sub UpdateValidation()
        '' filter value fields get validated but not every property
        '' example when operator is set from between to equals
        If Me.CurrentOperator IsNot Nothing Then
            Select Case Me.CurrentOperator.Key
                Case FilterType.Between
                    OnPropertyChanged("FilterValue1")
                    OnPropertyChanged("FilterValue2")

                Case FilterType.Calculation
                    OnPropertyChanged("CalculationValue")

                Case FilterType.FilterMultiSelect
                    If Me.CurrentField.DataReference Is Nothing Then
                        OnPropertyChanged("MultiFilterSettings")
                    Else
                        OnPropertyChanged("DataReferenceSettings")
                    End If

                Case Else
                    OnPropertyChanged("FilterValue1")
            End Select
        End If
    End Sub
#End Region

#End Region

#Region " Binding UI to Min Max Properties "

    ''' <summary>
    ''' Fills this row's choices from the shared Fields, sorted by Title, then removes fields held
    ''' by other rows.
    ''' </summary>
    Private Sub FillSourceFields()
        If Me.Fields Is Nothing OrElse Me.Fields.Count = 0 Then Exit Sub

        For Each f As FieldElement In From p In Me.Fields Order By p.Title
            Me._sourcefields.Add(f)
        Next

        Me.TrimSourceFields()
    End Sub

    ''' <summary>
    ''' Refill used by OnCurrentItemChanged: reassigning CurrentField rebuilds the row and resets
    ''' its operator to the first in the list, so the saved operator is put back afterwards, except
    ''' for fields where IsMultiselectFilterField holds. The caller's IsLoading keeps the nested
    ''' CurrentField setter from refreshing all rows again.
    ''' </summary>
    Private Sub FillSourceFields(ByVal field As FieldElement, ByVal op As FilterOperator)
        If Me.Fields Is Nothing OrElse Me.Fields.Count = 0 Then Exit Sub

        For Each f As FieldElement In From p In Me.Fields Order By p.Title
            Me._sourcefields.Add(f)
        Next

        Me.CurrentField = field

        If Not FilterHelper.IsMultiselectFilterField(Me.CurrentField) Then
            Me.CurrentOperator = op
        End If

        Me.TrimSourceFields()
    End Sub

    ''' <summary>
    ''' Removes from SourceFields each field held by another row, keeping this row's own. Example:
    ''' rows hold Price and Qty; trimming the Price row keeps Price and removes Qty, while a new row
    ''' without a field yet removes both. Iteration stops at the first row without a field, so rows
    ''' after it are not considered.
    ''' </summary>
    Private Sub TrimSourceFields()
        For Each item As FilterSettingsItem2 In Me._parent.FilterItems
            If item.CurrentField Is Nothing Then Exit Sub

            If Me.CurrentField Is Nothing Then
                Me._sourcefields.Remove(item.CurrentField)
            Else
                If Not item.CurrentField.Name.Equals(Me.CurrentField.Name) Then Me._sourcefields.Remove(item.CurrentField)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Refreshes SourceFields of every row in the parent list, this one included, while keeping
    ''' each row's field and operator. Each row's IsLoading is set during its refill so the
    ''' CurrentField setter inside FillSourceFields returns early instead of re-entering this loop;
    ''' the loop ends at the first row without a field.
    ''' </summary>
    Public Sub OnCurrentItemChanged()
        ' prevent changing of filter lines while data is downloading (prevent AppInfo member is nothing exception)
        If Me.IsLoading Then Exit Sub

        For Each item As FilterSettingsItem2 In Me._parent.FilterItems
            If item.CurrentField Is Nothing Then Exit Sub

            '' added is loading flag to prevent stack overflow exception 
            item.IsLoading = True

            Dim tempField As FieldElement = item.CurrentField
            Dim tempOperator As FilterOperator = item.CurrentOperator

            item.SourceFields.Clear()
            item.FillSourceFields(tempField, tempOperator)

            item.IsLoading = False
        Next
    End Sub

    Private Sub OnCurrentItemChanging()

    End Sub
#End Region

#Region " Event handling "
    ''' <summary>
    ''' Runs through the parent's synchronization context from LoadDataClass. Both controls wrap the
    ''' same field as permanent-filter editors; their value-changed events feed FilterValue1 and
    ''' FilterValue2, and UpdateDataClassSettings then loads the stored values and shows the
    ''' controls.
    ''' </summary>
    Private Sub CreateDataClassSettings(ByVal state As Object)
        Me.DataClass = New DataClassControl(Me._parent.Presenter, New DataPartField(Me.CurrentField), Nothing, FieldUsage.PermanentFilter, Nothing)
        Me.DataClass.ViewModel.InPermanentFilter = True

        Me.DataClass2 = New DataClassControl(Me._parent.Presenter, New DataPartField(Me.CurrentField), Nothing, FieldUsage.PermanentFilter, Nothing)
        Me.DataClass2.ViewModel.InPermanentFilter = True

        AddHandler Me.DataClass.ViewModel.DataFieldValueChanged, AddressOf Me.OnDataClassSettingsChanged

        AddHandler Me.DataClass2.ViewModel.DataFieldValueChanged, AddressOf Me.OnDataClass2SettingsChanged

        '' set Startsize of Dataclass2 the same as dataclass1
        Me.DataClass2.StartSize = Me.DataClass.StartSize

        Me.UpdateDataClassSettings()
    End Sub

    ''' <summary>
    ''' Copies the selection into both the field and the row, then empties the second value in both
    ''' places; the MultiFilterSettings notification matches the Validate case that checks the
    ''' selection.
    ''' </summary>
    Private Sub OnMultiFilterSettingsChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.MultiFilterSettings Is Nothing Then Exit Sub

        Me.CurrentField.FilterValue1 = Me.MultiFilterSettings.Value
        Me.FilterValue1 = Me.MultiFilterSettings.Value


        OnPropertyChanged("MultiFilterSettings")

        Me.CurrentField.FilterValue2 = ""
        Me.FilterValue2 = ""

        RaiseEvent ContentChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The field gets the raw SelectedFilter; FilterValue1 goes through ValueFromInvariant, which
    ''' returns it unchanged because LoadDataReferences set the field to FilterMultiSelect.
    ''' </summary>
    Private Sub OnDataReferenceSettingsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.CurrentField.FilterValue1 = Me.DataReferenceSettings.SelectedFilter
        Me.FilterValue1Invariant = Me.DataReferenceSettings.SelectedFilter
        OnPropertyChanged("DataReferenceSettings")

        Me.CurrentField.FilterValue2 = ""
        Me.FilterValue2 = ""

        RaiseEvent ContentChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The field stores the control's invariant value while the row shows its display value,
    ''' keeping the same split as FilterValue1Invariant.
    ''' </summary>
    Private Sub OnDataClassSettingsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.CurrentField.FilterValue1 = Me.DataClass.ViewModel.Field1.ValueInvariant
        Me.FilterValue1 = Me.DataClass.ViewModel.Field1.Value

        RaiseEvent ContentChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Same as the first data-class handler, but for the second value of a Between filter.
    ''' </summary>
    Private Sub OnDataClass2SettingsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.CurrentField.FilterValue2 = Me.DataClass2.ViewModel.Field1.ValueInvariant
        Me.FilterValue2 = Me.DataClass2.ViewModel.Field1.Value

        RaiseEvent ContentChanged(Me, EventArgs.Empty)
    End Sub

#End Region

End Class
End Namespace
