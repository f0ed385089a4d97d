' Holds the edit state for one field's filter, with the field's data type, decimal places,
' operator, two filter values and an optional calculation value. An Initialize overload sets the
' data types and decimal places first and then the values, because every conversion between
' display text and stored text depends on FilterDataType or CalculationDataType. Setting
' FilterOption runs HandleFilterOptionChanged, which chooses which inputs are shown and how wide
' the first one is. Setting any of the three values marks the model dirty, and Validate returns a
' message for a value that doesn't fit its type.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Dialogs.FilterConfiguration
    ''' <summary>
    ''' Edit state for one field's filter. The plain properties hold display text. The filter
    ''' values' Invariant properties convert to and from the stored form through ValueToInvariant
    ''' and ValueFromInvariant.
    ''' </summary>
    Friend Class FilterConfiguratorViewModel
        Inherits ViewModelBase

#Region "Fields"

        Private _filterOption As FilterType = FilterType.DefaultDoesEqual
        Private _filterDataType As DataTypeExtended = DataTypeExtended.Undefined
        Private _decimalPlaces As Short = 0

        ''' <summary>
        ''' With _filterValue1Span = 2 and the second value hidden, these defaults match the layout
        ''' HandleFilterOptionChanged sets for ordinary operators, so the view is consistent before
        ''' FilterOption is first set.
        ''' </summary>
        Private _isFilterValueVisible As Boolean = True

        Private _isCalculationVisible As Boolean

        Private _filterValue1 As String = String.Empty
        Private _filterValue1Span As Integer = 2

        Private _filterValue2 As String = String.Empty

        Private _isFilterValue2Visible As Boolean

        Private _calculationTitle As String = String.Empty

        Private _calculationDataType As DataTypeSimple = DataTypeSimple.[String]
        Private _calculationDecimalPlaces As Integer

        ''' <summary>
        ''' Has no initializer, so it stays Nothing until Initialize or the setter assigns it.
        ''' </summary>
        Private _calculationValue As String

        Private _isCalculationValueVisible As Boolean
#End Region

#Region "Initialize"


        ''' <summary>
        ''' Takes effect only on the first call; later calls and a null field do nothing. Each
        ''' setter it goes through sets IsDirty, and this overload leaves that flag as the setters
        ''' left it.
        ''' </summary>
        Public Overloads Sub Initialize(ByVal field As FieldElement, ByVal filterType As FilterType)
            If field Is Nothing Then
                Return
            End If
            If Not IsInitialized Then
                FilterDataType = field.DataType
                DecimalPlaces = field.DecimalPlaces
                ' Setting FilterOption also runs HandleFilterOptionChanged, so visibility and span
                ' follow the operator from here on.
                FilterOption = filterType
                FilterValue1Invariant = field.FilterValue1
                FilterValue2Invariant = field.FilterValue2
                CalculationDataType = field.CalculationDataType
                CalculationDecimalPlaces = field.CalculationDecimalPlaces
                CalculationTitle = field.CalculationTitle
                ' CalculationDataType and CalculationDecimalPlaces are assigned above, so this
                ' conversion uses the field's calculation type rather than the String default.
                CalculationValueInvariant = field.CalculationValue


                ' The calculation area is shown only when the field has a calculation title; null
                ' and empty both hide it.
                IsCalculationVisible = Not String.IsNullOrEmpty(field.CalculationTitle)

                IsInitialized = True
            End If
        End Sub

        ''' <summary>
        ''' The operator comes from the field itself. Here too the types are set before any value is
        ''' converted.
        ''' </summary>
        Public Overloads Sub Initialize(ByVal field As FieldElement, ByVal isDrilldown As Boolean, ByVal ceateNew As Boolean, ByVal defaultValueInvariant As String)
            If field Is Nothing Then
                Return
            End If
            If Not IsInitialized Then
                FilterDataType = field.DataType
                DecimalPlaces = field.DecimalPlaces
                FilterOption = field.FilterType
                CalculationTitle = field.CalculationTitle
                CalculationDataType = field.CalculationDataType
                CalculationDecimalPlaces = field.CalculationDecimalPlaces
                IsCalculationVisible = Not String.IsNullOrEmpty(field.CalculationTitle)

                ' A new filter discards the stored operator and values. The operator is reset to
                ' DefaultDoesEqual, both bounds are set from defaultValueInvariant when it is
                ' given and cleared otherwise, and the calculation value is cleared. Example: with
                ' ceateNew True and "5", both bounds hold the display form of 5.
                If ceateNew Then
                    FilterOption = FilterType.DefaultDoesEqual
                    If defaultValueInvariant IsNot Nothing Then
                        FilterValue1Invariant = defaultValueInvariant
                        FilterValue2Invariant = defaultValueInvariant
                    Else
                        FilterValue1 = ""
                        FilterValue2 = ""
                    End If

                    CalculationValue = ""

                    ' Marks a newly created filter as changed even when the user edits nothing.
                    _hasChanges = True
                Else
                    ' For an existing filter, the stored invariant values are turned back into
                    ' display text with the types set above.
                    FilterValue1Invariant = field.FilterValue1
                    FilterValue2Invariant = field.FilterValue2
                    CalculationValueInvariant = field.CalculationValue
                End If

                ' Every setter above has already set IsDirty to True. This overwrite makes only an
                ' existing, active filter start clean. Example: ceateNew False with IsFilterActive
                ' True gives False, while a new filter or an inactive one stays dirty.
                _isDirty = If(Not ceateNew AndAlso field.IsFilterActive, False, True)

                IsInitialized = True
            End If
        End Sub
#End Region



#Region "Properties"
        Public Property FilterOption() As FilterType
            Get
                Return _filterOption
            End Get
            Set(ByVal value As FilterType)
                ' The value is stored and marked dirty, the layout is updated, and then the change
                ' is raised. Listeners therefore see visibility that already matches the new
                ' operator.
                _filterOption = value
                IsDirty = True
                HandleFilterOptionChanged(value)
                OnPropertyChanged("FilterOption")
            End Set
        End Property

        Public Property FilterDataType() As DataTypeExtended
            Get
                Return _filterDataType
            End Get
            Set(ByVal value As DataTypeExtended)
                _filterDataType = value
                OnPropertyChanged("FilterDataType")
            End Set
        End Property

        Public Property DecimalPlaces() As Short
            Get
                Return _decimalPlaces
            End Get

            Set(ByVal value As Short)
                _decimalPlaces = value
                OnPropertyChanged("DecimalPlaces")
            End Set
        End Property

        Public Property IsFilterValueVisible() As Boolean
            Get
                Return _isFilterValueVisible
            End Get
            Set(ByVal value As Boolean)
                _isFilterValueVisible = value
                OnPropertyChanged("IsFilterValueVisible")
            End Set
        End Property

        Public Property IsCalculationVisible() As Boolean
            Get
                Return _isCalculationVisible
            End Get
            Set(ByVal value As Boolean)
                _isCalculationVisible = value
                OnPropertyChanged("IsCalculationVisible")
            End Set
        End Property

        Public ReadOnly Property IsLikeVisible() As Boolean
            Get
                ' Like-style operators are offered only for the text-like types String, StringList
                ' and Zip.
                Return FilterDataType = DataTypeExtended.[String] Or FilterDataType = DataTypeExtended.StringList Or FilterDataType = DataTypeExtended.Zip
            End Get
        End Property

        Public ReadOnly Property NeedsValue() As Boolean
            Get
                ' Only IsNull and IsNotNull need no value input; every other operator does.
                Return Not (FilterOption = FilterType.IsNotNull Or FilterOption = FilterType.IsNull)
            End Get
        End Property

        Public Property FilterValue1() As String
            Get
                ' Text that is valid for FilterDataType comes back normalized by Formatting.Format
                ' with DecimalPlaces. Text that is not valid is returned unchanged, so the user's
                ' input is kept and Validate can flag it.
                Return If(ValidateDataType.Validate(_filterValue1, FilterDataType, True), Formatting.Format(_filterValue1, FilterDataType, CInt(DecimalPlaces), True), _filterValue1)
            End Get
            Set(ByVal value As String)
                _filterValue1 = value
                IsDirty = True
                OnPropertyChanged("FilterValue1")
            End Set
        End Property

        Public Property FilterValue1Invariant() As String
            Get
                ' Empty display text stays empty and skips conversion. Otherwise the text, already
                ' formatted by the getter, is converted with FilterDataType.
                If FilterValue1 = "" Then Return ""
                Return ValueToInvariant(FilterValue1)
            End Get
            Set(ByVal value As String)
                ' An empty stored value clears the input; any other value is converted to display
                ' text with FilterDataType.
                If value = "" Then
                    FilterValue1 = ""
                Else
                    FilterValue1 = ValueFromInvariant(value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Set by HandleFilterOptionChanged: 1 for DefaultBetween, when the second bound is also
        ''' shown, and 2 for ordinary operators.
        ''' </summary>
        Public Property FilterValue1Span() As Integer
            Get
                Return _filterValue1Span
            End Get
            Set(ByVal value As Integer)
                _filterValue1Span = value
                OnPropertyChanged("FilterValue1Span")
            End Set
        End Property


        Public Property FilterValue2() As String
            Get
                ' Follows the same rule as FilterValue1. Both bounds share FilterDataType and
                ' DecimalPlaces.
                Return If(ValidateDataType.Validate(_filterValue2, FilterDataType, True), Formatting.Format(_filterValue2, FilterDataType, CInt(DecimalPlaces), True), _filterValue2)
            End Get
            Set(ByVal value As String)
                _filterValue2 = value
                IsDirty = True
                OnPropertyChanged("FilterValue2")
            End Set
        End Property

        Public Property FilterValue2Invariant() As String
            Get
                If FilterValue2 = "" Then Return ""
                Return ValueToInvariant(FilterValue2)
            End Get
            Set(ByVal value As String)
                If value = "" Then
                    FilterValue2 = ""
                Else
                    FilterValue2 = ValueFromInvariant(value)
                End If
            End Set
        End Property


        Public Property IsFilterValue2Visible() As Boolean
            Get
                Return _isFilterValue2Visible
            End Get
            Set(ByVal value As Boolean)
                _isFilterValue2Visible = value
                OnPropertyChanged("IsFilterValue2Visible")
            End Set
        End Property

        Public Property CalculationTitle() As String
            Get
                Return _calculationTitle
            End Get
            Set(ByVal value As String)
                _calculationTitle = value
                OnPropertyChanged("CalculationTitle")
            End Set
        End Property

        Public Property CalculationDataType() As DataTypeSimple
            Get
                Return _calculationDataType
            End Get
            Set(ByVal value As DataTypeSimple)
                _calculationDataType = value
                OnPropertyChanged("CalculationDataType")
            End Set
        End Property

        Public Property CalculationDecimalPlaces() As Integer
            Get
                Return _calculationDecimalPlaces
            End Get
            Set(ByVal value As Integer)
                _calculationDecimalPlaces = value
                OnPropertyChanged("CalculationDecimalPlaces")
            End Set
        End Property

        Public Property CalculationValue() As String
            Get
                ' Formats with CalculationDataType and CalculationDecimalPlaces instead of the
                ' filter's type and decimal places.
                Return If(ValidateDataType.Validate(_calculationValue, CalculationDataType, True), Formatting.Format(_calculationValue, CalculationDataType, CalculationDecimalPlaces, True), _calculationValue)
            End Get
            Set(ByVal value As String)
                _calculationValue = value
                IsDirty = True
                OnPropertyChanged("CalculationValue")
            End Set
        End Property

        ''' <summary>
        ''' Converted with CalculationDataType, not with the filter's type.
        ''' </summary>
        Public Property CalculationValueInvariant() As String
            Get
                If CalculationValue = "" Then Return ""
                ' Uses the same Convert and ToString pair as ValueToInvariant, with the flags in
                ' the same order and the calculation type substituted.
                Return Conversion.ToString(Conversion.Convert(CalculationValue, CalculationDataType, True), False, CalculationDataType)
            End Get
            Set(ByVal value As String)
                If value = "" Then
                    CalculationValue = ""
                Else
                    CalculationValue = Conversion.ToString(Conversion.Convert(value, CalculationDataType, False), True, CalculationDataType)
                End If
            End Set
        End Property

        Public Property IsCalculationValueVisible() As Boolean
            Get
                Return _isCalculationValueVisible
            End Get
            Set(ByVal value As Boolean)
                _isCalculationValueVisible = value
                OnPropertyChanged("IsCalculationValueVisible")
            End Set
        End Property
#End Region

#Region "Methods"


        ''' <summary>
        ''' Chooses one of three layouts. CalculationPlacedOnRangeTo shows only the calculation
        ''' value and leaves FilterValue1Span unchanged. DefaultBetween shows both bounds with span
        ''' 1, and any other operator shows one bound with span 2.
        ''' </summary>
        Private Sub HandleFilterOptionChanged(ByVal value As FilterType)
            Select Case value
                Case FilterType.CalculationPlacedOnRangeTo
                    IsCalculationValueVisible = True
                    IsFilterValueVisible = False
                    IsFilterValue2Visible = False
                    Exit Select
                Case FilterType.DefaultBetween
                    FilterValue1Span = 1
                    IsFilterValueVisible = True
                    IsFilterValue2Visible = True
                    IsCalculationValueVisible = False

                    Exit Select
                Case Else
                    FilterValue1Span = 2
                    IsFilterValueVisible = True
                    IsFilterValue2Visible = False
                    IsCalculationValueVisible = False
                    Exit Select
            End Select
            ' NeedsValue is derived from FilterOption, so it has to be raised here. The value
            ' notifications let bound views re-read the inputs whose visibility just changed.
            OnPropertyChanged("FilterValue1")
            OnPropertyChanged("FilterValue2")
            OnPropertyChanged("CalculationValue")
            OnPropertyChanged("NeedsValue")
        End Sub


        ''' <summary>
        ''' Validates a property
        ''' </summary>
        Protected Overrides Function Validate(ByVal propertyName As String) As String
            ' Returns the resource message for an invalid value, and Nothing for a valid value or
            ' any other property name.
            Dim hasError As Boolean = False

            Select Case propertyName
                Case "FilterValue1"
                    hasError = Not ValidateDataType.Validate(FilterValue1, FilterDataType, True)
                    If Not hasError Then
                        ' DefaultStartsWith needs a non-empty prefix even when the type check
                        ' passes; other operators rely on the type check alone.
                        hasError = If(FilterOption = FilterType.DefaultStartsWith AndAlso String.IsNullOrEmpty(FilterValue1), True, False)
                    End If
                Case "FilterValue2"
                    hasError = Not ValidateDataType.Validate(FilterValue2, FilterDataType, True)
                Case "CalculationValue"
                    hasError = Not ValidateDataType.Validate(CalculationValue, CalculationDataType, True)
            End Select

            Return If(hasError, My.Resources.Resources.PleaseEnterValidValue, Nothing)
        End Function

        ''' <summary>
        ''' The two helpers mirror each other. Here Convert reads the stored text with False and
        ''' ToString writes display text with True, and ValueToInvariant swaps both flags.
        ''' </summary>
        Private Function ValueFromInvariant(ByVal valueInvariant As String) As String
            Return Conversion.ToString(Conversion.Convert(valueInvariant, FilterDataType, False), True, FilterDataType)
        End Function
        Private Function ValueToInvariant(ByVal valueVariant As String) As String
            Return Conversion.ToString(Conversion.Convert(valueVariant, FilterDataType, True), False, FilterDataType)
        End Function

#End Region
    End Class
End Namespace
