' Wraps one FieldElement for the filter dialog. The constructor copies the field's title and
' active flag and builds a FilterConfiguratorViewModel from it, mapping a Disabled operator to
' DefaultDoesEqual. Edits stay in that view model and in this presenter until UpdateFilterSettings
' writes them back onto the field in invariant form. ValidateCurrentValues checks only the inputs
' the chosen operator uses, and AdjustBetweenFilter puts the numeric bounds in order on the field.
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Dialogs.FilterConfiguration
    Friend Class FilterFieldPresenter
        Inherits ViewModelBase
#Region "Fields"
        Private _field As RealTimeData.Common.FieldElement
        Private _isFilterActive As Boolean
        Private _title As String
        Private _fieldViewModel As FilterConfiguratorViewModel
#End Region

#Region "Constructors"
        ''' <summary>
        ''' A null field is rejected at once, because every member reads _field or the view model
        ''' built from it.
        ''' </summary>
        Public Sub New(ByVal field As RealTimeData.Common.FieldElement)
            If field Is Nothing Then
                Throw New ArgumentNullException("field")
            End If

            _field = field
            _title = field.Title
            _isFilterActive = field.IsFilterActive

            _fieldViewModel = New FilterConfiguratorViewModel
            ' Uses the overload that takes an explicit operator, so Disabled never reaches the
            ' editor.
            _fieldViewModel.Initialize(_field, GetFilterType())
            IsInitialized = True
        End Sub
#End Region

#Region "Properties"
        Public Property IsFilterActive() As Boolean
            Get
                Return _isFilterActive
            End Get
            Set(ByVal value As Boolean)
                _isFilterActive = value
                ' Toggling this marks the nested editor dirty rather than this presenter, so the
                ' toggle shows up through the view model's IsDirty.
                _fieldViewModel.IsDirty = True
                OnPropertyChanged("IsFilterActive")
            End Set
        End Property

        Public ReadOnly Property Title() As String
            Get
                Return _title
            End Get
        End Property

        Public Property FieldFilter() As FilterConfiguratorViewModel
            Get
                Return _fieldViewModel
            End Get
            Set(ByVal value As FilterConfiguratorViewModel)
                _fieldViewModel = value
                OnPropertyChanged("FieldFilter")
            End Set
        End Property

#End Region

#Region "Methods"

        Public Sub UpdateFilterSettings(ByRef hasChanges As Boolean, ByRef isDirty As Boolean)
            ' Unless one of the two objects reports changes, nothing is written and the ByRef
            ' flags keep the caller's values. The active flag is written together with the values,
            ' not on its own.
            If _fieldViewModel.HasChanges OrElse Me.HasChanges Then
                With _field
                    .FilterType = _fieldViewModel.FilterOption
                    .FilterValue1 = _fieldViewModel.FilterValue1Invariant
                    .FilterValue2 = _fieldViewModel.FilterValue2Invariant
                    .CalculationValue = _fieldViewModel.CalculationValueInvariant
                    .IsFilterActive = IsFilterActive
                End With
                ' This branch runs only when the condition holds, so hasChanges becomes True here.
                ' isDirty is True when either object is dirty.
                hasChanges = If(_fieldViewModel.HasChanges OrElse Me.HasChanges, True, False)
                isDirty = If(_fieldViewModel.IsDirty OrElse Me.IsDirty, True, False)
            End If
        End Sub

        Public Sub AdjustBetweenFilter()
            ' Swaps the bounds so FilterValue1 is the lower one, for numeric DefaultBetween only.
            ' It compares the values stored on the field as numbers, so it should run after
            ' UpdateFilterSettings. Example: stored 10 and 5 become 5 and 10.
            If IsNumericFilter() AndAlso (_fieldViewModel.FilterOption = FilterType.DefaultBetween And Tools.ObjectOperators.LessThen(RealTimeData.Common.Utilities.Conversion.Convert(_field.FilterValue2, _field.DataType, False), RealTimeData.Common.Utilities.Conversion.Convert(_field.FilterValue1, _field.DataType, False))) Then
                Dim temp As String = _field.FilterValue1
                _field.FilterValue1 = _field.FilterValue2
                _field.FilterValue2 = temp
            End If
        End Sub

        'Checks if current view model has errors in validation
        Public Sub ValidateCurrentValues()
            ' Inactive filters are not validated. The inputs checked match the ones
            ' HandleFilterOptionChanged shows for each operator.
            If _isFilterActive Then
                If _fieldViewModel.FilterOption = FilterType.DefaultBetween Then
                    _fieldViewModel.ValidateAny("FilterValue1", "FilterValue2")
                ElseIf _fieldViewModel.FilterOption = FilterType.CalculationPlacedOnRangeTo Then
                    _fieldViewModel.ValidateAny("CalculationValue")
                Else
                    _fieldViewModel.ValidateAny("FilterValue1")
                End If
            End If
        End Sub
#End Region

#Region "Helper Methods"

        Private Function GetFilterType() As FilterType
            ' Disabled means no stored operator.
            If _field.FilterType <> FilterType.Disabled Then
                Return _field.FilterType
            End If

            Return FilterType.DefaultDoesEqual
        End Function

        Private Function IsNumericFilter() As Boolean
            ' Only these four types are compared as numbers, so AdjustBetweenFilter never swaps
            ' bounds of any other type.
            Return _field.DataType = DataTypeExtended.Int16 Or _field.DataType = DataTypeExtended.Int32 Or _field.DataType = DataTypeExtended.Double Or _field.DataType = DataTypeExtended.[Decimal]
        End Function

#End Region
    End Class
End Namespace
