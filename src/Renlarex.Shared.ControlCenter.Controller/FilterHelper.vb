' Converts ad-hoc column filters between three forms: the FieldFilter stored on a field, the WPF
' input control that edits it, and DevExpress criteria used by the grid. AdhocFilterToUiElement
' picks and fills a control for a field, and the *Use and *ParseAndUse methods read a control back
' into field.AdHocFilter, reporting through doRefresh or callbacks whether the filter really
' changed. All of those except AdHocFilterIndexedFieldUse detect change through one caller-owned
' dictionary. It maps a field name to a type-plus-value compare string of the last applied filter,
' so a caller must pass the same dictionary on every call. StoreFilterCriteriaInListPart and
' GetDevExpressCriteriaFromFieldFilter convert between grid criteria and field filters, while the
' tooltip and formatting methods render filters as readable text.
Imports System.Data.SqlTypes
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Renlarex.Shared.ControlCenter.Controller.Tests")>

''' <summary>
''' Holds only shared helpers and keeps no state of its own; filter history lives in the
''' dictionaries that callers pass in. It is Friend, but the InternalsVisibleTo attribute above lets
''' the controller tests assembly reach it.
''' </summary>
Friend Class FilterHelper

    ''' <summary>
    ''' Builds the input control used to edit a field's ad-hoc filter and preloads it with the
    ''' stored filter, if one exists.
    ''' </summary>
    Public Shared Function AdhocFilterToUiElement(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement, ByVal host As IHost, ByVal presenter As PartControlBase, ByRef lastAdHocFilter As Dictionary(Of String, String)) As UIElement
        ' Stays Nothing for a missing field, for a field whose FilterType is None, and for a
        ' DataType the Select below does not handle, so the caller then gets no control.
        Dim element As UIElement = Nothing

        If Not field Is Nothing Then

            If Not field.FilterType = FilterType.None Then

                ' StandardDataDefault is used while no filter is stored. Only a stored filter of
                ' type None can make InitControl hide the control.
                Dim activeFilterType As FilterType = FilterType.StandardDataDefault
                If Not field.AdHocFilter Is Nothing Then
                    activeFilterType = field.AdHocFilter.FilterType
                    ' Seeds the last-value dictionary with the filter being shown, so a later *Use
                    ' call with the same value reports no change. The literal False is passed
                    ' ByRef, so VB hands over a temporary and the refresh flag set there is
                    ' discarded.
                    UpdateLastAdHocFilter(field, lastAdHocFilter, False)
                End If

                ' Order of precedence: a data reference wins over a data class, and both win over
                ' the plain DataType, so a Text field with a DataReference still gets a combo box.
                If Not field.DataReference Is Nothing Then

                    Dim comboBoxControl As New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataReferenceComboBoxControl
                    InitControl(comboBoxControl, activeFilterType, field)
                    Dim value As String = If(Not field.AdHocFilter Is Nothing, field.AdHocFilter.FilterValue1, String.Empty)
                    ' The stored FilterValue1 becomes the initial selection.
                    ' AdHocFilterDataReferenceUse later reads SelectedFilter back from this view
                    ' model.
                    comboBoxControl.ViewModel = New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataReferenceComboBoxViewModel(presenter, New DataPartField(field), value, presenter.ServiceGuid)
                    element = comboBoxControl

                ElseIf Not field.DataClass Is Nothing Then

                    Dim ctrl As New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataClassControl(presenter, New DataPartField(field), Nothing, FieldUsage.AdHocFilter, Nothing)
                    InitControl(ctrl, activeFilterType, field)
                    ctrl.ViewModel = New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataClassViewModel(presenter, New DataPartField(field), Nothing, FieldUsage.AdHocFilter, Nothing)
                    ' The AdHocFilter usage and the search dialog handler connect the data class
                    ' picker to the presenter. AdHocFilterDataClassUse later reads
                    ' Field1.ValueInvariant back.
                    ctrl.ViewModel.InAdHocFilter = True
                    AddHandler ctrl.ViewModel.ShowSearchDialog, AddressOf presenter.ShowSearchDialog
                    Dim value As String = If(Not field.AdHocFilter Is Nothing, field.AdHocFilter.FilterValue1, String.Empty)
                    ctrl.ViewModel.Field1.ValueInvariant = value
                    element = ctrl

                Else
                    ' Any DataType not listed here leaves element Nothing.
                    Select Case field.DataType

                        Case DataTypeExtended.DataTypeSelection

                            Dim comboBoxView As New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxView()
                            ' ServiceGuid is set before the items are added, and the five-argument
                            ' overload of CreateMultiFilterSettings called below does not touch
                            ' it.
                            comboBoxView.ViewModel = New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxViewModel(Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxViewModel.CreateStandardMetadata())
                            comboBoxView.ViewModel.ServiceGuid = presenter.ServiceGuid
                            InitControl(comboBoxView, activeFilterType, field)
                            Dim value As String = If(Not field.AdHocFilter Is Nothing, field.AdHocFilter.FilterValue1, String.Empty)
                            ' Adds one item per indexed info and checks those whose index appears
                            ' in the semicolon list stored in FilterValue1.
                            CreateMultiFilterSettings(comboBoxView.ViewModel, field.DataType, field.DataTypeIndexedInfos, value, host)
                            element = comboBoxView

                        Case DataTypeExtended.DataTypeText, DataTypeExtended.DataTypeDouble, DataTypeExtended.DataTypeInt


                            Dim filterTextBox As New Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.AdHocFilterTextBox()
                            InitControl(filterTextBox, activeFilterType, field)
                            If Not field.AdHocFilter Is Nothing Then
                                ' Writes the stored filter back in the text syntax that
                                ' AdHocFilterTextFieldParseAndUse parses: the formatted value,
                                ' wrapped in stars for Contains, or prefixed with the operator
                                ' char for other non-default types.
                                filterTextBox.Text = AdhocFilterInputValue(Conversion.DataTypeExtendedToSimple(field.DataType), operators, FormatFilterValue(field, field.AdHocFilter, 1), field.AdHocFilter.FilterType)
                            End If
                            element = filterTextBox

                        Case DataTypeExtended.DataTypeDate, DataTypeExtended.DataTypeDateTime

                            Dim filterDatePicker As New Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker()
                            filterDatePicker.Usage = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.DatePickerUsage.Filter
                            InitControl(filterDatePicker, activeFilterType, field)
                            If Not field.AdHocFilter Is Nothing AndAlso field.AdHocFilter.FilterValue1 IsNot String.Empty Then
                                ' The stored value is in invariant form; TextInputFromInvariant
                                ' turns it into display text, and the filter type is mapped to the
                                ' picker's own operator enum.
                                filterDatePicker.SetDate(FilterTypeToDatePicker(field.AdHocFilter.FilterType), TextInputFromInvariant(field.AdHocFilter.FilterValue1, field.DataType))
                            End If
                            element = filterDatePicker

                        ' Boolean, color and shape fields share the multi-select combo box with
                        ' Selection fields; for color, CreateMultiFilterSettings also loads an
                        ' image per item.
                        Case DataTypeExtended.DataTypeBoolean, DataTypeExtended.DataTypeColor, DataTypeExtended.DataTypeShape

                            Dim comboBoxView As New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxView
                            comboBoxView.ViewModel = New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxViewModel(Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxViewModel.CreateStandardMetadata())
                            comboBoxView.ViewModel.ServiceGuid = presenter.ServiceGuid
                            InitControl(comboBoxView, activeFilterType, field)
                            Dim value As String = If(Not field.AdHocFilter Is Nothing, field.AdHocFilter.FilterValue1, String.Empty)
                            CreateMultiFilterSettings(comboBoxView.ViewModel, field.DataType, field.DataTypeIndexedInfos, value, host)
                            element = comboBoxView

                    End Select
                End If


            End If

            ' Applied after every branch, so a stored filter marked ControlDeactivated yields a
            ' disabled control. Without a stored filter, IsEnabled keeps the control's default.
            If Not element Is Nothing Then
                If Not field.AdHocFilter Is Nothing Then
                    element.IsEnabled = Not field.AdHocFilter.ControlDeactivated
                End If
            End If

        End If

        Return element
    End Function

    ''' <summary>
    ''' Maps only the six comparison types; any other FilterType leaves pickerOperator at the enum's
    ''' default (zero) value.
    ''' </summary>
    Private Shared Function FilterTypeToDatePicker(type As FilterType) As SageDatePicker.FilterOperator
        Dim pickerOperator As SageDatePicker.FilterOperator
        Select Case type
            Case FilterType.SmallerThan : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.LessThan
            Case FilterType.SmallerOrEqualThan : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.LessThanOrEqual
            Case FilterType.GreaterThan : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.GreaterThan
            Case FilterType.GreaterOrEqualThan : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.GreaterThanOrEqual
            Case FilterType.Equal : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.Equal
            Case FilterType.NotEquals : pickerOperator = Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls.SageDatePicker.FilterOperator.NotEqual
        End Select

        Return pickerOperator
    End Function

    ''' <summary>
    ''' Common setup for every filter control: the margin, the field as tag, and the visibility.
    ''' </summary>
    Private Shared Sub InitControl(ByVal ctrl As System.Windows.Controls.Control, filterKind As FilterType, ByVal tag As Object)
        ctrl.Margin = New Thickness(3, 2, 3, 2)
        ' This is an exact type match. A MultiValueComboBoxView gets the tag on its view model
        ' instead of on the control, while a subclass would take the Else path.
        If ctrl.GetType Is GetType(Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxView) Then
            DirectCast(ctrl, Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxView).ViewModel.Tag = tag
        Else
            ctrl.Tag = tag
        End If

        ' Hidden, not Collapsed, so WPF layout still reserves the control's space.
        If filterKind = FilterType.None Then
            ctrl.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Inverse of the text parsing in AdHocFilterTextFieldParseAndUse. A Text field stored with
    ''' Like shows its value unchanged, and Contains on 'abc' shows '*abc*'. Any other type shows
    ''' its OperatorChar followed by the value; if the collection has no operator for the type, only
    ''' the bare value is shown.
    ''' </summary>
    Private Shared Function AdhocFilterInputValue(dataType As DataTypeSimple, ByVal operatorsStandard As FilterOperatorCollection, filterValue As String, filterKind As FilterType) As String
        Dim textBackend As String = ""

        If filterKind = GetDefaultFilterType(dataType) Then
            textBackend = filterValue
        ElseIf filterKind = FilterType.Contains Then
            textBackend = "*" & filterValue & "*"
        Else
            Dim operatorChar As String = ""
            Dim operatorStandard As FilterOperator = operatorsStandard.Item(filterKind)
            If Not operatorStandard Is Nothing Then
                operatorChar = operatorStandard.OperatorChar
            End If

            textBackend = operatorChar & filterValue
        End If

        Return textBackend
    End Function

    ''' <summary>
    ''' Filter type assumed when typed text carries no operator: Like for strings, LikeStartsWith
    ''' for every other simple type.
    ''' </summary>
    Private Shared Function GetDefaultFilterType(ByVal dataType As DataTypeSimple) As FilterType
        If dataType = DataTypeSimple.String Then
            Return FilterType.Like
        End If

        Return FilterType.LikeStartsWith
    End Function
#Region "Store Filter"
    ''' <summary>
    ''' Rebuilds the ad-hoc filter of every list part field from grid criteria.
    ''' </summary>
    Public Shared Sub StoreFilterCriteriaInListPart(ByVal adhocCriteria As DevExpress.Data.Filtering.CriteriaOperator, ByVal listPart As ListPart)
        ' Clears every existing ad-hoc filter first, so fields absent from the criteria end up
        ' unfiltered, and a Nothing criteria clears them all.
        listPart.Fields.ForEach(Sub(field) If Not field.AdHocFilter Is Nothing Then field.AdHocFilter = Nothing)

        If Not adhocCriteria Is Nothing Then
            ' The visitor converts the criteria into a list of FieldFilter objects that carry
            ' column names.
            Dim filters As List(Of Renlarex.Shared.RealTimeData.Common.FieldFilter) = Renlarex.Shared.ControlCenter.Controller.Shared.Expressions.DevExpressCreteriaToFieldFilterVisitor.Process(adhocCriteria)
            filters.ForEach(
                Sub(filterField)
                    Dim originalFieldName As String = filterField.FieldName
                    Dim fieldToBeFiltered As ListPartField = listPart.Fields.TryGetItem(originalFieldName)
                    ' If the full column name matches no field and it starts with 'sru_', the
                    ' prefix is stripped and the lookup retried. For example, 'sru_Amount' with no
                    ' such field maps to the field 'Amount'.
                    If fieldToBeFiltered Is Nothing AndAlso filterField.FieldName.StartsWith("sru_") Then originalFieldName = filterField.FieldName.Substring("sru_".Length) : fieldToBeFiltered = listPart.Fields.TryGetItem(originalFieldName)

                    If Not fieldToBeFiltered Is Nothing Then
                        ' Only the first filter per field is kept, and a later one for the same
                        ' field is dropped. The filter's FieldName is set to the unprefixed name,
                        ' so the stored filter names the field without the column prefix.
                        If fieldToBeFiltered.AdHocFilter Is Nothing Then
                            filterField.FieldName = originalFieldName
                            fieldToBeFiltered.AdHocFilter = filterField
                        End If
                    End If
                End Sub
            )

        End If
    End Sub

    ''' <summary>
    ''' Copies the grid's sort state into the list part and sets HasChanges only when a value
    ''' actually differs.
    ''' </summary>
    Public Shared Sub StoreSortInfoInListPart(ByVal sortInfoCollection As DevExpress.Xpf.Grid.GridSortInfoCollection, ByVal listPart As ListPart)
        ' No sort entries, a missing list part or a list part without a data source leave the
        ' existing sort settings untouched.
        If sortInfoCollection Is Nothing Then Exit Sub
        If sortInfoCollection.Count = 0 Then Exit Sub
        If listPart Is Nothing Then Exit Sub
        If listPart.DataSource Is Nothing Then Exit Sub

        ' The first entry that matches a sortable field becomes the data source's primary sort.
        ' Entries for unknown or unsortable fields are skipped and don't take that slot.
        Dim isFirst As Boolean = True
        For Each sort As DevExpress.Xpf.Grid.GridSortInfo In sortInfoCollection
            Dim field As ListPartField = listPart.Fields.TryGetItem(sort.FieldName)
            If Not field Is Nothing Then
                If field.IsSortable Then
                    Dim descending As Boolean = sort.SortOrder = System.ComponentModel.ListSortDirection.Descending
                    If isFirst Then
                        If Not listPart.DataSource.SortDesc = descending Then
                            listPart.DataSource.SortDesc = descending
                            listPart.HasChanges = True
                        End If
                        If Not listPart.DataSource.SortFieldName = field.Name Then
                            listPart.DataSource.SortFieldName = field.Name
                            listPart.HasChanges = True
                        End If
                        isFirst = False
                    End If

                    ' Each matched sortable field gets opposite Asc/Desc flags. Fields absent from
                    ' the sort collection keep whatever flags they had.
                    If field.IsOrderedDesc <> descending OrElse field.IsOrderedAsc = descending Then
                        field.IsOrderedDesc = descending
                        field.IsOrderedAsc = Not descending
                        listPart.HasChanges = True
                    End If
                End If
            End If
        Next
    End Sub
#End Region
#Region "Tooltip"
    ''' <summary>
    ''' Short view with the filter word prefix, built in a fresh builder so it holds only this one
    ''' field.
    ''' </summary>
    Public Shared Function CreateSingleFilterTooltip(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement) As String
        Dim doneString As New System.Text.StringBuilder
        AddFilterTooltip(operators, field, MultiselectFilterInfoStyleEnum.ShortView, True, doneString)
        Return doneString.ToString()
    End Function

    Public Shared Sub AddFilterTooltip(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement, ByVal multiselectInfoStyle As MultiselectFilterInfoStyleEnum, ByVal withFilterWord As Boolean, ByRef sb As System.Text.StringBuilder)
        ' Builds a FieldFilter from the field itself and delegates to the full overload.
        AddFilterTooltip(operators, field, New FieldFilter(field), multiselectInfoStyle, withFilterWord, sb)
    End Sub

    ''' <summary>
    ''' Appends one field's filter to sb as 'Title' operator 'value'; calling it repeatedly with the
    ''' same builder produces a comma-separated list.
    ''' </summary>
    Public Shared Sub AddFilterTooltip(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement, ByVal fieldfilter As FieldFilter, ByVal multiselectInfoStyle As MultiselectFilterInfoStyleEnum, ByVal withFilterWord As Boolean, ByRef sb As System.Text.StringBuilder)
        ' Default and None mean no active filter, so nothing is appended, not even a separator.
        If fieldfilter.FilterType = FilterType.StandardDataDefault Or fieldfilter.FilterType = FilterType.None Then Exit Sub
        ' Looked up before the Select, but only the Case Else branch uses it.
        Dim operatorStandard As FilterOperator = operators.Item(fieldfilter.FilterType)

        ' The filter word goes only in front of the first entry in an empty builder; later entries
        ' are preceded by ', '.
        If sb.Length > 0 Then
            sb.Append(", ")
        ElseIf withFilterWord Then
            sb.Append(My.Resources.Resources.Filter & " ")
        End If
        sb.Append("'")
        sb.Append(field.Title)
        sb.Append("' ")
        Select Case fieldfilter.FilterType
            Case FilterType.In
                Dim values As New System.Text.StringBuilder
                ' FilterValue1 holds a semicolon list. For indexed fields without a data
                ' reference, each trimmed index is looked up and shown by its reference value or
                ' its own value. For data reference fields, the raw trimmed values are shown, and
                ' entries are joined with ' | '.
                For Each value As String In fieldfilter.FilterValue1.Split(";")
                    If Not field.DataTypeIndexedInfos Is Nothing And field.DataReference Is Nothing Then
                        Dim dataTypeIndexedInfo As DataTypeIndexedInfo = field.DataTypeIndexedInfos.TryGetItem(value.TrimStart())
                        If values.Length > 0 Then values.Append(" | ")
                        If Not dataTypeIndexedInfo Is Nothing Then
                            values.Append(If(Not dataTypeIndexedInfo.Reference Is Nothing, dataTypeIndexedInfo.Reference.Value, dataTypeIndexedInfo.Value))
                        End If
                    End If

                    If Not field.DataReference Is Nothing Then
                        If values.Length > 0 Then values.Append(" | ")
                        values.Append(value.Trim)
                    End If
                Next

                ' A 60-character list in ShortView is cut to 45 characters and '(...)' is
                ' appended, giving 50; Complete sets the limit to the current length, so it never
                ' truncates.
                Dim maxStringLength As Integer
                Select Case multiselectInfoStyle
                    Case MultiselectFilterInfoStyleEnum.ShortView
                        maxStringLength = 50
                    Case MultiselectFilterInfoStyleEnum.LongView
                        maxStringLength = 100
                    Case MultiselectFilterInfoStyleEnum.Complete
                        maxStringLength = values.Length
                End Select
                If values.Length > maxStringLength Then
                    values.Length = maxStringLength - "(...)".Length
                    values.Append("(...)")

                End If
                sb.Append("= '" & values.ToString() & "'")

            ' Calculation proofing shows the calculation title and its formatted value in brackets
            ' instead of an operator.
            Case FilterType.CalcProofing
                sb.Append(field.CalculationTitle)
                sb.Append(" (")
                sb.Append(Formatting.Format(field.CalculationValue, field.CalculationDataType, field.CalculationDecimalPlaces, True))
                sb.Append(")")

            Case Else
                ' The operator text follows the title directly. With operator text '>' and the
                ' formatted value '10' on field Amount, the entry reads 'Amount' > '10'.
                sb.Append(operatorStandard.OperatorCharOrTitel)

                ' Interval shows both bounds, and the checked/unchecked types have no value to
                ' show.
                If fieldfilter.FilterType = FilterType.Interval Then
                    sb.Append(" '")
                    sb.Append(FormatFilterValue(field, fieldfilter, 1))
                    sb.Append("' - '")
                    sb.Append(FormatFilterValue(field, fieldfilter, 2))
                    sb.Append("'")
                ElseIf fieldfilter.FilterType = FilterType.ItemChecked OrElse fieldfilter.FilterType = FilterType.ItemUnchecked Then
                    'operator only
                Else
                    sb.Append(" '")
                    sb.Append(FormatFilterValue(field, fieldfilter, 1))
                    sb.Append("'")
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Shortcut that builds the FieldFilter from the field.
    ''' </summary>
    Public Shared Function FormatFilterValue(ByVal field As FieldElement, ByVal number As Integer) As String
        Return FormatFilterValue(field, New FieldFilter(field), number)
    End Function

    ''' <summary>
    ''' Both values are converted to the field's type even though only one is returned: number 1
    ''' selects FilterValue1 and any other number selects FilterValue2.
    ''' </summary>
    Public Shared Function FormatFilterValue(ByVal field As FieldElement, ByVal fieldfilter As FieldFilter, ByVal number As Integer) As String
        Dim filterValue1 As Object = Conversion.Convert(fieldfilter.FilterValue1, field.DataType, False)
        Dim filterValue2 As Object = Conversion.Convert(fieldfilter.FilterValue2, field.DataType, False)
        ' Match-start and match-end filters keep a wildcard in the stored value; it is stripped
        ' here so the text shows only the search term.
        If fieldfilter.FilterType = FilterType.ContainsMatchStart OrElse fieldfilter.FilterType = FilterType.ContainsMatchEnd Then
            filterValue1 = TrimAnyStringWildcards(Convert.ToString(filterValue1))
        End If
        Return Formatting.Format(If(number = 1, filterValue1, filterValue2),
                                 field.DataType,
                                 field.DecimalPlaces,
                                 True)
    End Function

    ''' <summary>
    ''' Long-view variant without the filter word, built in a fresh builder so it holds only this
    ''' field.
    ''' </summary>
    Public Shared Function Infotext(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement) As String
        Return Infotext(operators, field, New FieldFilter(field))
    End Function

    Public Shared Function Infotext(ByVal operators As FilterOperatorCollection, ByVal field As FieldElement, ByVal fieldfilter As FieldFilter) As String
        Dim doneString As New System.Text.StringBuilder
        AddFilterTooltip(operators, field, fieldfilter, MultiselectFilterInfoStyleEnum.LongView, False, doneString)
        Return doneString.ToString()
    End Function
#End Region
#Region "MultiSelect"
    ''' <summary>
    ''' Same as the five-argument overload, but sets ServiceGuid afterwards; a Nothing settings
    ''' object is ignored.
    ''' </summary>
    Public Shared Sub CreateMultiFilterSettings(ByVal settings As MultiValueComboBoxViewModel, ByVal dataType As DataTypeExtended, ByVal indexedInfos As DataTypeIndexedInfos, ByVal filterValue As String, host As IHost, serviceGuid As Guid)
        If settings Is Nothing Then Exit Sub

        CreateMultiFilterSettings(settings, dataType, indexedInfos, filterValue, host)
        settings.ServiceGuid = serviceGuid
    End Sub

    ''' <summary>
    ''' Fills a multi-select combo box from a field's indexed infos and pre-checks the items in the
    ''' current filter.
    ''' </summary>
    Public Shared Sub CreateMultiFilterSettings(ByVal settings As MultiValueComboBoxViewModel, ByVal dataType As DataTypeExtended, ByVal indexedInfos As DataTypeIndexedInfos, ByVal filterValue As String, host As IHost)
        If settings Is Nothing Then Exit Sub
        ' Without indexed infos, no items are added and SetSelectedContent is not called.
        If indexedInfos Is Nothing Then Exit Sub
        Dim isChecked As Boolean = False
        For Each item As DataTypeIndexedInfo In indexedInfos
            ' The display text prefers the reference value over the info's own value, the same
            ' choice AddFilterTooltip makes.
            Dim content As String = If(item.Reference Is Nothing, item.Value, item.Reference.Value)
            ' An item is checked when its index appears in the semicolon list after trimming. For
            ' example, filterValue '1; 3' with indexes 1, 2 and 3 checks items 1 and 3, while a
            ' null or empty filterValue checks none.
            isChecked = If(String.IsNullOrEmpty(filterValue) OrElse Not Array.Exists(filterValue.Split(";"c), Function(v) v.Trim() = Convert.ToString(item.Index)), False, True)
            Dim comboItem As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.MultiValueComboBoxItem = settings.AddItem(content, item.Index, isChecked)
            comboItem.IsTextValue = True
            comboItem.IsImageValue = (dataType = DataTypeExtended.DataTypeColor)
            ' Only color items get an image, resolved from the info's Value through the host and
            ' ImageCache; without a host they show text only.
            If dataType = DataTypeExtended.DataTypeColor AndAlso host IsNot Nothing Then
                Dim imagePath As String = host.GetImageResourcePath(item.Value)
                comboItem.ImageSource = ImageCache.GetImage(imagePath)
            End If
        Next

        ' Runs once after every item is added, with the raw filter string.
        settings.SetSelectedContent(filterValue)
    End Sub

    ''' <summary>
    ''' True for the field kinds that AdhocFilterToUiElement edits with a combo box: the four
    ''' multi-select types and data references. Data class fields return False.
    ''' </summary>
    Public Shared Function IsMultiselectFilterField(ByVal field As Renlarex.Shared.RealTimeData.Common.FieldElement) As Boolean
        Return (field.DataType = DataTypeExtended.DataTypeBoolean _
                OrElse field.DataType = DataTypeExtended.DataTypeColor _
                OrElse field.DataType = DataTypeExtended.DataTypeShape _
                OrElse field.DataType = DataTypeExtended.DataTypeSelection _
                OrElse Not field.DataReference Is Nothing)
    End Function

    ''' <summary>
    ''' Like IsMultiselectFilterField, but ignores DataReference, so it covers only the types backed
    ''' by MultiValueComboBoxView.
    ''' </summary>
    Public Shared Function IsMultiselectFilterField2(ByVal field As Renlarex.Shared.RealTimeData.Common.FieldElement) As Boolean
        Return (field.DataType = DataTypeExtended.DataTypeBoolean _
                OrElse field.DataType = DataTypeExtended.DataTypeColor _
                OrElse field.DataType = DataTypeExtended.DataTypeShape _
                OrElse field.DataType = DataTypeExtended.DataTypeSelection)
    End Function

#End Region
#Region "AdHocFilter Store values"
    ''' <summary>
    ''' Records the current filter and sets doRefresh to True only when it differs from the recorded
    ''' one. It never resets doRefresh to False, so callers clear it first, and field.AdHocFilter
    ''' must be set.
    ''' </summary>
    Private Shared Sub UpdateLastAdHocFilter(ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByRef doRefresh As Boolean)
        If FilterValueHasChanged(field, lastAdHocFilter) Then

            ToLastAdHocFilter(field, lastAdHocFilter)
            doRefresh = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the entry by field.Name, while storing uses AdHocFilter.FieldName; every filter
    ''' built by the *Use and *ParseAndUse methods sets FieldName to field.Name, so those keys
    ''' match. doRefresh becomes True only if an entry existed.
    ''' </summary>
    Private Shared Sub RemoveLastAdHocFilter(ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByRef doRefresh As Boolean)
        If lastAdHocFilter.ContainsKey(field.Name) Then
            lastAdHocFilter.Remove(field.Name)
            doRefresh = True
        End If
    End Sub

    ''' <summary>
    ''' A missing entry counts as a change; otherwise an ordinal comparison of the compare strings
    ''' decides.
    ''' </summary>
    Private Shared Function FilterValueHasChanged(ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String)) As Boolean
        Dim lastValue As String = "-"
        Dim currentValue As String

        currentValue = BuildFilterCompareString(field)
        If lastAdHocFilter.TryGetValue(field.AdHocFilter.FieldName, lastValue) Then
            If String.Compare(lastValue, currentValue, StringComparison.Ordinal) = 0 Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Shared Sub ToLastAdHocFilter(ByVal field As FieldElement, ByRef lastAdHocFilter As Dictionary(Of String, String))
        Dim currentValue As String = BuildFilterCompareString(field)
        If lastAdHocFilter.ContainsKey(field.AdHocFilter.FieldName) Then
            lastAdHocFilter(field.AdHocFilter.FieldName) = currentValue
        Else
            lastAdHocFilter.Add(field.AdHocFilter.FieldName, currentValue)
        End If
    End Sub

    ''' <summary>
    ''' The compare key is the filter type number as two digits followed by value 1, so a change of
    ''' operator alone also counts. Type 5 with value 'abc' gives '05abc'; a type number above 99
    ''' keeps only its last two digits.
    ''' </summary>
    Private Shared Function BuildFilterCompareString(ByVal field As FieldElement) As String
        Dim simpleType As DataTypeSimple = Conversion.DataTypeExtendedToSimple(field.DataType)

        Dim filterValue1 As String
        ' Doubles are normalized to scale 9 first, so '1.5' and '1.50' both become 1.500000000 and
        ' compare equal.
        If field.DataType = DataTypeExtended.DataTypeDouble Then
            filterValue1 = Conversion.ToString(AdjustDecimalScale(Conversion.ToDecimal(field.AdHocFilter.FilterValue1, False), 9), False)
        Else
            filterValue1 = field.AdHocFilter.FilterValue1
        End If
        Return Right("00" & CInt(field.AdHocFilter.FilterType).ToString(System.Globalization.CultureInfo.InvariantCulture), 2) & filterValue1

    End Function

    ''' <summary>
    ''' Changes only the scale and keeps the integer digits: the precision grows or shrinks by the
    ''' scale difference. 12.34 has precision 4 and scale 2; for scale 9 the precision becomes 11
    ''' and the value 12.340000000.
    ''' </summary>
    Private Shared Function AdjustDecimalScale(ByVal value As Decimal, ByVal scale As Integer) As Decimal
        Dim decimalValue As New SqlDecimal(value)
        If Not decimalValue.Scale = scale Then
            Dim precision As Byte = decimalValue.Precision + (scale - decimalValue.Scale)
            decimalValue = SqlDecimal.ConvertToPrecScale(decimalValue, precision, scale)
        End If
        Return decimalValue.Value
    End Function

    ''' <summary>
    ''' Parses free text typed into a filter box into field.AdHocFilter and reports through
    ''' doRefresh whether the recorded filter changed.
    ''' </summary>
    Public Shared Sub AdHocFilterTextFieldParseAndUse(ByVal operatorsStandard As FilterOperatorCollection, ByVal textBox As AdHocFilterTextBox, ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByRef doRefresh As Boolean)
        ' Invalid arguments are logged and leave both doRefresh and the field untouched.
        If textBox Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterTextFieldParseAndUse = textbox invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterTextFieldParseAndUse = field invalid") : Exit Sub
        If lastAdHocFilter Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterTextFieldParseAndUse = lastAdHocFilter invalid") : Exit Sub

        doRefresh = False

        Dim textClean As String = ""
        Dim isFilterValueTaken As Boolean
        Dim parsedFilterType As FilterType = GetDefaultFilterType(Conversion.DataTypeExtendedToSimple(field.DataType))
        Dim parsedOperator As FilterOperator = Nothing

        Dim textRaw As String = textBox.Text.Trim
        If textRaw.Length > 0 Then

            ' Text wrapped in stars means Contains, and the length check keeps a lone '*' out of
            ' this branch. ' *abc* ' trims to '*abc*' and becomes Contains 'abc'.
            If textRaw.StartsWith("*", StringComparison.Ordinal) AndAlso textRaw.EndsWith("*", StringComparison.Ordinal) AndAlso textRaw.Length > 1 Then
                parsedFilterType = FilterType.Contains
                textClean = textRaw.Substring(1, textRaw.Length - 2).Trim
            Else
                ' Otherwise a leading standard operator, if present, sets the filter type; without
                ' one, the default from GetDefaultFilterType remains.
                operatorsStandard.SplitStandardOperatorAndValue(textRaw, parsedOperator, textClean)
                If Not parsedOperator Is Nothing Then
                    parsedFilterType = parsedOperator.Key
                    textClean = textClean.Trim
                End If
            End If

            ' A new FieldFilter is built each time, with the value converted by
            ' TextInputToInvariant, the form that TextInputFromInvariant reads back for display.
            If textClean.Length > 0 Then
                field.AdHocFilter = New FieldFilter
                field.AdHocFilter.FieldName = field.Name
                field.AdHocFilter.FilterType = parsedFilterType
                field.AdHocFilter.FilterValue1 = TextInputToInvariant(textClean, field.DataType)

                UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)

                isFilterValueTaken = True
            End If

        End If

        ' Empty text, or an operator without a value, removes the filter; doRefresh is then True
        ' only if a filter had been recorded.
        If Not isFilterValueTaken Then
            RemoveLastAdHocFilter(field, lastAdHocFilter, doRefresh)
            field.AdHocFilter = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same flow as AdHocFilterTextFieldParseAndUse, but without the '*...*' Contains syntax, and
    ''' the value must also pass ValidateDecimal.
    ''' </summary>
    Public Shared Sub AdHocFilterDecimalParseAndUse(ByVal operatorsStandard As FilterOperatorCollection, ByVal textBox As AdHocFilterTextBox, ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByRef doRefresh As Boolean)
        If textBox Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDecimalParseAndUse = textBox invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDecimalParseAndUse = field invalid") : Exit Sub
        If lastAdHocFilter Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDecimalParseAndUse = lastAdHocFilter invalid") : Exit Sub

        doRefresh = False

        Dim textClean As String = ""
        Dim isFilterValueTaken As Boolean
        Dim parsedFilterType As FilterType = GetDefaultFilterType(Conversion.DataTypeExtendedToSimple(field.DataType))
        Dim parsedOperator As FilterOperator = Nothing

        Dim textRaw As String = textBox.Text.Trim
        If textRaw.Length > 0 Then
            operatorsStandard.SplitStandardOperatorAndValue(textRaw, parsedOperator, textClean)
            If Not parsedOperator Is Nothing Then
                parsedFilterType = parsedOperator.Key
                textClean = textClean.Trim
            End If
        End If

        If textClean.Length > 0 AndAlso ValidateDataType.ValidateDecimal(textClean, True) Then
            field.AdHocFilter = New FieldFilter
            field.AdHocFilter.FieldName = field.Name
            field.AdHocFilter.FilterType = parsedFilterType
            field.AdHocFilter.FilterValue1 = TextInputToInvariant(textClean, field.DataType)

            UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)

            isFilterValueTaken = True
        End If

        ' Invalid or empty input also clears the text box, so it no longer shows text that has no
        ' filter behind it.
        If Not isFilterValueTaken Then
            RemoveLastAdHocFilter(field, lastAdHocFilter, doRefresh)
            field.AdHocFilter = Nothing
            textBox.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Applies a multi-select combo box value as an In filter. Unlike the other *Use methods, it
    ''' keeps no last-value dictionary and compares directly with the stored FilterValue1.
    ''' </summary>
    Public Shared Sub AdHocFilterIndexedFieldUse(ByVal comboBoxViewModel As MultiValueComboBoxViewModel, ByVal field As FieldElement, ByRef doRefresh As Boolean)
        If comboBoxViewModel Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterIndexedImageFieldUse = comboBoxViewModel invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterIndexedImageFieldUse = field invalid") : Exit Sub

        doRefresh = False
        Dim index As String = comboBoxViewModel.Value

        ' An unchanged selection exits with doRefresh False and leaves the stored filter
        ' untouched.
        If Not field.AdHocFilter Is Nothing And Not index Is Nothing AndAlso index = field.AdHocFilter.FilterValue1 Then
            Exit Sub
        End If

        ' The combo value, a list of indexes, is stored unchanged as the In value.
        If Not index Is Nothing AndAlso index.Length > 0 Then
            field.AdHocFilter = New FieldFilter
            field.AdHocFilter.FieldName = field.Name
            field.AdHocFilter.FilterType = FilterType.In
            field.AdHocFilter.FilterValue1 = index
            doRefresh = True
        ElseIf Not field.AdHocFilter Is Nothing Then
            field.AdHocFilter = Nothing
            doRefresh = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the date picker's date and operator as the field's filter.
    ''' </summary>
    Public Shared Sub AdHocFilterDateFieldUse(ByVal datePicker As SageDatePicker, ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByRef doRefresh As Boolean)
        If datePicker Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDateFieldUse = datePicker invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDateFieldUse = field invalid") : Exit Sub
        If lastAdHocFilter Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDateFieldUse = lastAdHocFilter invalid") : Exit Sub

        doRefresh = False

        If Not field.AdHocFilter Is Nothing AndAlso field.AdHocFilter.FilterValue1 Is String.Empty Then
            field.AdHocFilter.FilterValue1 = Conversion.ToString(DateTime.MinValue, False)
        End If

        ' A selected date always replaces the filter and is stored in invariant form; whether
        ' doRefresh becomes True depends on the dictionary comparison.
        If datePicker.SelectedDate.HasValue Then
            field.AdHocFilter = New FieldFilter
            field.AdHocFilter.FieldName = field.Name
            field.AdHocFilter.FilterType = datePicker.Operator
            field.AdHocFilter.FilterValue1 = Conversion.ToString(datePicker.SelectedDate, False)

            UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)
        ElseIf Not field.AdHocFilter Is Nothing Then
            RemoveLastAdHocFilter(field, lastAdHocFilter, doRefresh)
            field.AdHocFilter = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Applies a data reference combo selection as an In filter. When the recorded filter changed,
    ''' it calls myMetadataHasChangeControlAction(True) and then updateControlAction; when nothing
    ''' changed, it calls myMetadataHasChangeControlAction(False).
    ''' </summary>
    Public Shared Sub AdHocFilterDataReferenceUse(ByVal comboBoxControl As DataReferenceComboBoxControl, ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByVal updateControlAction As System.Action, ByVal myMetadataHasChangeControlAction As System.Action(Of Boolean))
        If comboBoxControl Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = comboBoxControl invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = field invalid") : Exit Sub
        If lastAdHocFilter Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = lastAdHocFilter invalid") : Exit Sub
        If updateControlAction Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = updateControlAction invalid") : Exit Sub
        If myMetadataHasChangeControlAction Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = myMetadataHasChangeControlAction invalid") : Exit Sub


        ' Local flag that starts False and is shared by the replace step and the clearing step
        ' below.
        Dim doRefresh As Boolean
        If field.AdHocFilter Is Nothing Then
            If Not String.IsNullOrEmpty(comboBoxControl.ViewModel.SelectedFilter) Then
                field.AdHocFilter = New FieldFilter()
                field.AdHocFilter.FieldName = field.Name
                field.AdHocFilter.FilterType = FilterType.In
                field.AdHocFilter.FilterValue1 = comboBoxControl.ViewModel.SelectedFilter
                UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)
                If doRefresh Then
                    myMetadataHasChangeControlAction.Invoke(True)
                    updateControlAction.Invoke()
                End If
            Else
                myMetadataHasChangeControlAction.Invoke(False)
            End If
        Else
            ' String.Equals on the stored value, so an identical selection fires only the
            ' no-change callback.
            If field.AdHocFilter.FilterValue1.Equals(comboBoxControl.ViewModel.SelectedFilter) Then
                myMetadataHasChangeControlAction.Invoke(False)
            Else
                field.AdHocFilter = New FieldFilter()
                field.AdHocFilter.FieldName = field.Name
                field.AdHocFilter.FilterType = FilterType.In
                field.AdHocFilter.FilterValue1 = comboBoxControl.ViewModel.SelectedFilter
                UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)
                If doRefresh Then
                    myMetadataHasChangeControlAction.Invoke(True)
                    updateControlAction.Invoke()
                End If
            End If
        End If

        ' Runs after the branches above. A selection that became empty and differed from the
        ' stored value first goes through the replace branch, which may already fire both
        ' callbacks. It is then removed here, with one more update call when a recorded entry
        ' existed.
        If String.IsNullOrEmpty(comboBoxControl.ViewModel.SelectedFilter) Then
            RemoveLastAdHocFilter(field, lastAdHocFilter, doRefresh)
            field.AdHocFilter = Nothing
            If doRefresh Then
                updateControlAction.Invoke()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as AdHocFilterDataReferenceUse, but the value comes from the data class view
    ''' model's Field1.ValueInvariant and is stored as a LikeStartsWith filter.
    ''' </summary>
    Public Shared Sub AdHocFilterDataClassUse(ByVal dataClass As DataClassControl, ByVal field As FieldElement, ByVal lastAdHocFilter As Dictionary(Of String, String), ByVal updateControlAction As System.Action, ByVal myMetadataHasChangeContolAction As System.Action(Of Boolean))
        If dataClass Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataClassUse = dataClassControl invalid") : Exit Sub
        If field Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = field invalid") : Exit Sub
        If lastAdHocFilter Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = lastAdHocFilter invalid") : Exit Sub
        If updateControlAction Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = updateControlAction invalid") : Exit Sub
        If myMetadataHasChangeContolAction Is Nothing Then TraceLog.Logger.Error("FilterHelper.AdHocFilterDataReferenceUse = myMetadataHasChangeContolAction invalid") : Exit Sub

        Dim doRefresh As Boolean
        ' Read once, so every check below sees the same value.
        Dim selectedFilter As String = dataClass.ViewModel.Field1.ValueInvariant

        If field.AdHocFilter Is Nothing Then
            If Not String.IsNullOrEmpty(selectedFilter) Then
                field.AdHocFilter = New FieldFilter
                field.AdHocFilter.FieldName = field.Name
                field.AdHocFilter.FilterType = FilterType.LikeStartsWith
                field.AdHocFilter.FilterValue1 = selectedFilter
                UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)
                If doRefresh Then
                    myMetadataHasChangeContolAction.Invoke(True)
                    updateControlAction.Invoke()
                End If
            Else
                myMetadataHasChangeContolAction.Invoke(False)
            End If
        Else
            If field.AdHocFilter.FilterValue1.Equals(selectedFilter) Then
                myMetadataHasChangeContolAction.Invoke(False)
            Else
                field.AdHocFilter = New FieldFilter
                field.AdHocFilter.FieldName = field.Name
                field.AdHocFilter.FilterType = FilterType.LikeStartsWith
                field.AdHocFilter.FilterValue1 = selectedFilter
                UpdateLastAdHocFilter(field, lastAdHocFilter, doRefresh)

                If doRefresh Then
                    myMetadataHasChangeContolAction.Invoke(True)
                    updateControlAction.Invoke()
                End If
            End If
        End If

        If String.IsNullOrEmpty(selectedFilter) Then
            RemoveLastAdHocFilter(field, lastAdHocFilter, doRefresh)
            field.AdHocFilter = Nothing
            If doRefresh Then
                updateControlAction.Invoke()
            End If
        End If

    End Sub
#End Region
#Region "Format Filter Values"
    ''' <summary>
    ''' Parses user-typed text for the data type (conversion flag True) and writes it back as the
    ''' stored string form (flag False).
    ''' </summary>
    Public Shared Function TextInputToInvariant(ByVal text As String, ByVal dataType As DataTypeExtended) As String
        Return Conversion.ToString(Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(text, dataType, True), False)
    End Function

    ''' <summary>
    ''' Reverse of TextInputToInvariant: reads a stored value and formats it for display in an input
    ''' control.
    ''' </summary>
    Public Shared Function TextInputFromInvariant(ByVal text As String, ByVal dataType As DataTypeExtended) As String
        Return Conversion.ToString(Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(text, dataType, False), True)
    End Function
#End Region

#Region "FilterFieldToDevExpresCriteria"
    ''' <summary>
    ''' Builds one DevExpress criteria node for a field filter, typing the operand value by the
    ''' field's data type.
    ''' </summary>
    Public Shared Function GetDevExpressCriteriaFromFieldFilter(
                           ByVal fieldFilter As Renlarex.Shared.RealTimeData.Common.FieldFilter,
                           ByVal dataType As Renlarex.Shared.RealTimeData.Common.Enumerations.DataTypeExtended,
                           ByVal columnNamePrefix As String) _
                       As DevExpress.Data.Filtering.CriteriaOperator

        ' columnNamePrefix is prepended to the column name; with 'sru_',
        ' StoreFilterCriteriaInListPart can map the column back by stripping that prefix.
        Dim fieldName As String = columnNamePrefix & fieldFilter.FieldName
        Select Case fieldFilter.FilterType

            ' The six comparison types become binary operators, with the value converted by the
            ' helper below.
            Case FilterType.Equal
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.Equal)

            Case FilterType.NotEquals
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.NotEqual)

            Case FilterType.GreaterThan
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.Greater)

            Case FilterType.GreaterOrEqualThan
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.GreaterOrEqual)

            Case FilterType.SmallerThan
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.Less)

            Case FilterType.SmallerOrEqualThan
                Return New DevExpress.Data.Filtering.BinaryOperator(fieldName,
                                                                    GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType),
                                                                    DevExpress.Data.Filtering.BinaryOperatorType.LessOrEqual)

            ' Like is expressed as a DevExpress Contains function, and the two Like variants as
            ' StartsWith and EndsWith.
            Case FilterType.Like
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.Contains
                Return New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                      New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                      New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            Case FilterType.LikeStartsWith
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.StartsWith
                Return New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                      New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                      New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))


            Case FilterType.LikeEndsWith
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.EndsWith
                Return New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                      New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                      New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            ' FilterType.Contains yields the Not of a Contains function, unlike Like above.
            Case FilterType.Contains
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.Contains
                Return Not New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                          New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                          New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            ' ItemChecked is an IsNullOrEmpty test on the column and ItemUnchecked is its Not; the
            ' value operand is passed as well.
            Case FilterType.ItemChecked
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.IsNullOrEmpty
                Return New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                      New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                      New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            Case FilterType.ItemUnchecked
                Dim functionType As DevExpress.Data.Filtering.FunctionOperatorType = DevExpress.Data.Filtering.FunctionOperatorType.IsNullOrEmpty
                Return Not New DevExpress.Data.Filtering.FunctionOperator(functionType,
                                                                          New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                          New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            ' In uses the raw semicolon-separated strings, not values converted to the data type.
            Case FilterType.In
                Return New DevExpress.Data.Filtering.InOperator(New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                               GetDevExpressCriteriaOperatorsValueFromFieldFilterValueList(fieldFilter.FilterValue1))

            ' Match-start calls the custom function named by
            ' Constants.FilterCustomFunctionnameLike, and match-end is its Not.
            Case FilterType.ContainsMatchStart
                Dim functionName As String = Constants.FilterCustomFunctionnameLike
                Return New DevExpress.Data.Filtering.FunctionOperator(functionName,
                                                                      New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                      New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            Case FilterType.ContainsMatchEnd
                Dim functionName As String = Constants.FilterCustomFunctionnameLike
                Return Not New DevExpress.Data.Filtering.FunctionOperator(functionName,
                                                                          New DevExpress.Data.Filtering.OperandProperty(fieldName),
                                                                          New DevExpress.Data.Filtering.OperandValue(GetDevExpressCriteriaOperatorValueFromFieldFilterValue(fieldFilter.FilterValue1, dataType)))

            ' Interval, CalcProofing, StandardDataDefault, None and every other unlisted type
            ' throw NotImplementedException.
            Case Else
                Throw New NotImplementedException()
        End Select

    End Function

    ''' <summary>
    ''' Removes at most one wildcard at each end, cutting one character, which matches a
    ''' one-character WildcardAnyString. Null or empty input returns String.Empty.
    ''' </summary>
    Public Shared Function TrimAnyStringWildcards(ByVal pattern As String) As String
        If String.IsNullOrEmpty(pattern) Then Return String.Empty
        Dim result As String = pattern

        If result.StartsWith(Constants.WildcardAnyString) Then result = result.Substring(1, result.Length - 1)
        If result.EndsWith(Constants.WildcardAnyString) Then result = result.Substring(0, result.Length - 1)

        Return result
    End Function

    ''' <summary>
    ''' Inverse of TrimAnyStringWildcards for a pattern that has no wildcards.
    ''' </summary>
    Public Shared Function AddAnyStringWildcards(ByVal pattern As String) As String
        Return Constants.WildcardAnyString & pattern & Constants.WildcardAnyString
    End Function

    ''' <summary>
    ''' Turns a stored string into the value object for a criteria operand.
    ''' </summary>
    Private Shared Function GetDevExpressCriteriaOperatorValueFromFieldFilterValue(ByVal value As String, ByVal dataType As Renlarex.Shared.RealTimeData.Common.Enumerations.DataTypeExtended) As Object

        'cast to string, otherwise the topic _DateZero is not localized and the control shows a not useful value
        If dataType = DataTypeExtended.DataTypeDate OrElse dataType = DataTypeExtended.DataTypeDateTime OrElse dataType = DataTypeExtended.DataTypeDouble Then
            ' Is compares references, so this branch catches the String.Empty instance and returns
            ' the invariant string of DateTime.MinValue.
            If value Is String.Empty Then
                Return Conversion.ToString(DateTime.MinValue, False)
            Else
                Return Conversion.Convert(value, dataType, False)
            End If

        End If

        ' All other data types reach the criteria as strings.
        Return Conversion.Convert(value, DataTypeSimple.String, False)
    End Function

    ''' <summary>
    ''' Stored string form of a value, using the same False flag as the other stored-value
    ''' conversions here.
    ''' </summary>
    Public Shared Function GetFormatedFieldFilterValue(ByVal value As Object) As String
        Return Conversion.ToString(value, False)
    End Function

    ''' <summary>
    ''' Splits an In filter value into one operand value per entry.
    ''' </summary>
    Private Shared Function GetDevExpressCriteriaOperatorsValueFromFieldFilterValueList(ByVal values As String) As IEnumerable(Of DevExpress.Data.Filtering.CriteriaOperator)

        ' Nothing throws ArgumentNullException, while an empty string yields one empty operand.
        If values Is Nothing Then Throw New ArgumentNullException("values")

        ' The values are neither trimmed nor converted, so '1;2; 3' yields '1', '2' and ' 3'.
        Dim criteriaValues As List(Of DevExpress.Data.Filtering.CriteriaOperator) = (From value In values.Split(";") Select New DevExpress.Data.Filtering.OperandValue(value)).Cast(Of DevExpress.Data.Filtering.CriteriaOperator).ToList

        Return criteriaValues
    End Function
#End Region

End Class
