' Connects the view model to a part: it finds the filterable fields, builds or restores the filter
' rows, writes the rows into the model's field elements and shares the result with the part's
' BasePartService, found by ServiceGuid. Setup runs in Initialize(part, presenter): name list,
' field list, rows (restored from the service when it holds named filters and a current name,
' otherwise defaults), then the info text. Applying runs ReApplyFilterSettings, which validates
' each row and copies its values onto the model's field of the same name. AcceptChanges then
' stores the named filters and status flags on the service, updates the presenter and refreshes
' the info text. RemoveFilterSettings clears all of this through the same commit path.
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Runtime.InteropServices.ComTypes
Imports System.Text
Imports System.Text.RegularExpressions
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Core.Interfaces
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace [Shared].Controls.FilterConfiguration
    Partial Friend Class FilterConfigurationViewModel2
        ''' <summary>
        ''' Called from the constructor. It starts with one blank row, and the CollectionChanged
        ''' handler is attached after that row is added, so adding it does not run
        ''' FilterItemsChanged.
        ''' </summary>
        Private Sub Initialize()
            FieldsSource = New ObservableCollectionEx(Of FieldElement)()
            UserFilters = New ObservableCollection(Of UserFilterEntry)()
            CurrentUserFilter = Nothing
            EditedUserFilter = String.Empty
            FilterItems = New ObservableCollection(Of FilterSettingsItem2)()
            FilterItems.Add(New FilterSettingsItem2(Me))

            AddHandler FilterItems.CollectionChanged, AddressOf OnFilterItemsChanged
        End Sub

        ''' <summary>
        ''' A part counts as filterable when at least one field is not NotFilterable and is either
        ''' visible or marked IsOnlyForFilter. A part without such a field only becomes invisible.
        ''' Model and Presenter stay unset, so the other methods must not be used for it.
        ''' </summary>
        Public Sub Initialize(partModel As Part, partPresenter As IPartControl)
            If partModel Is Nothing Then
                Throw New ArgumentNullException("model")
            End If

            If partPresenter Is Nothing Then
                Throw New ArgumentNullException("presenter")
            End If

            'Get fields for filtering or visibility (config or user) == yes or no
            Dim fields = PartHelper.GetFields(partModel, True)

            'Hide filter button if part has no filterable fields
            If fields Is Nothing OrElse Not fields.Any(Function(x) x.FilterType <> FilterType.NotFilterable AndAlso (Not x.Visibility = Visibility.Invisible OrElse x.IsOnlyForFilter)) Then
                IsVisible = False
                Return
            End If

            'If part can be filtered, initialise filter control with model data
            Model = partModel
            Presenter = partPresenter
            ServiceGuid = partPresenter.ServiceGuid
            IsVisible = True
            PartMinHeight = partModel.MinimumHeight
            RefreshFilterConfigMaxWidth()

            ' This must run before InitFilterSettings, which checks UserFilters for the active
            ' named filter.
            UpdateUserFilters()

            InitFieldsSource(fields)
            InitFilterSettings(fields)

            'Get ALL fields that are currently filtered
            fields = PartHelper.GetFields(partModel, False)
            If fields IsNot Nothing Then
                CreateInfoText(fields)
            End If
        End Sub

        ''' <summary>
        ''' Uses the same filterable test as Initialize, ordered by Position and then Title.
        ''' Notifications are suppressed for the Clear and AddRange. The early Return still disposes
        ''' the Using scope.
        ''' </summary>
        Private Sub InitFieldsSource(Of T As IEnumerable(Of FieldElement))(fields As T)
            Using FieldsSource.SuppressNotifications()
                FieldsSource.Clear()

                If fields Is Nothing Then
                    Return
                End If

                Dim orderedEnumerable = fields.Where(Function(x) x.FilterType <> FilterType.NotFilterable AndAlso (Not x.Visibility = Visibility.Invisible OrElse x.IsOnlyForFilter)).OrderBy(Function(x) x.Position).ThenBy(Function(x) x.Title)
                FieldsSource.AddRange(orderedEnumerable)
            End Using
        End Sub

        ''' <summary>
        ''' Initializes view with saved filter settings.
        ''' Will reset saved fields if filtering by multiselect or datareference is selected.
        ''' </summary>
        Private Sub InitFilterSettings(Of T As IEnumerable(Of FieldElement))(fields As T)
            ' Restores rows from the service when it holds PermaFilters and a current name. Every
            ' configuration whose name matches exactly appends its rows. The rows are written into
            ' the fields, and the service's status flags are copied back. The name goes into
            ' _editedUserFilter directly rather than through the property, and IsInitializing
            ' makes OnEditedUserFilterChanged return at once, so the restored rows are not
            ' reloaded.
            Dim editedUserFilterNameTemp As String
            FilterItems.Clear()
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing AndAlso service.PermaFilters IsNot Nothing AndAlso service.CurrentUserFilter IsNot Nothing Then
                'Presenter has filter settings, filter control will be filled with values from presenter
                IsInitializing = True

                For Each filterConfig In service.PermaFilters
                    If filterConfig.Name.Equals(service.CurrentUserFilter) Then
                        FillFilterSettingsItems(filterConfig)
                    End If
                Next

                ReApplyFilterSettings(fields)

                CurrentUserFilter = service.CurrentUserFilter
                _editedUserFilter = service.CurrentUserFilter

                FilterStatusApplyText = service.FilterStatusApplyText
                FilterStatusRecycle = service.FilterStatusRecycle
                FilterStatusReset = service.FilterStatusReset
                FilterStatusSave = service.FilterStatusSave
                FilterStatusSaveText = service.FilterStatusSaveText

                IsInitializing = False
                Return
            End If

            Dim fieldElements As IEnumerable(Of FieldElement)
            If fields IsNot Nothing Then

                'Presenter has no filter settings, filter control will be filled with default values
                fieldElements = fields.Where(Function(p) p.FilterType <> FilterType.Disabled AndAlso p.FilterType <> FilterType.NotFilterable)

                For Each fieldElement In fieldElements
                    Dim filterSettingsItem = New FilterSettingsItem2(fieldElement, Me)

                    ' Subscribe to ContentChanged event to create an infotext
                    AddHandler filterSettingsItem.ContentChanged, AddressOf OnFilterItemChanged

                    FilterItems.Add(filterSettingsItem)
                Next
            End If

            ' With no default rows, one blank row is shown. Otherwise the model's active
            ' named-filter name is taken over only when it is still in UserFilters, so a deleted
            ' or renamed filter is not selected.
            If FilterItems.Count = 0 Then
                'FilterItem was not created in loop above, create item to show one empty setting
                FilterItems.Add(New FilterSettingsItem2(Me))
                FilterItems(0).OnCurrentItemChanged()
                FilterStatusRecycle = False
            Else
                editedUserFilterNameTemp = GetActiveNamedFilterName()
                If Not String.IsNullOrEmpty(editedUserFilterNameTemp) AndAlso UserFilters.FirstOrDefault(Function(p) p.Name.Equals(editedUserFilterNameTemp)) IsNot Nothing Then
                    CurrentUserFilter = editedUserFilterNameTemp
                    _editedUserFilter = CurrentUserFilter
                    FilterStatusRecycle = True
                End If
            End If

            ' The default path always ends with Apply and Save enabled.
            FilterStatusApplyText = True
            FilterStatusSaveText = False
            FilterStatusSave = True
            FilterStatusApply = True
        End Sub

        Private Sub UpdateInfo()
            Dim fields = PartHelper.GetFields(Model, False)
            If fields Is Nothing Then
                Return
            End If
            CreateInfoText(fields)
        End Sub

        ''' <summary>
        ''' Creates an text, that indicates which fields are filtered
        ''' </summary>
        ''' <param name="fields">concerned fields</param>
        Private Sub CreateInfoText(Of T As IEnumerable(Of FieldElement))(fields As T)
            ' Builds a short and a complete description of all active filters. Info shows the
            ' trimmed name when a named filter is in effect (a name is set and the popup is not in
            ' the save state). Otherwise it shows the generic "selected" or "not selected" text,
            ' depending on whether the short text is empty. Setting Info updates FilterStatusReset
            ' through OnInfoChanged.
            Dim fullInfoBuilder As StringBuilder
            Dim infoBuilder As StringBuilder

            If fields Is Nothing Then
                Return
            End If

            infoBuilder = New StringBuilder()
            fullInfoBuilder = New StringBuilder()

            For Each field In fields.Where(Function(p) p.IsFilterActive)
                FilterHelper.AddFilterTooltip(_operatorsComplete, field, MultiselectFilterInfoStyleEnum.ShortView, True, infoBuilder)
                FilterHelper.AddFilterTooltip(_operatorsComplete, field, MultiselectFilterInfoStyleEnum.Complete, True, fullInfoBuilder)
            Next

            If Not String.IsNullOrEmpty(EditedUserFilter) AndAlso Not FilterStatusSaveText Then
                IsFilterSelected = True
                Info = EditedUserFilter.Trim
            Else
                IsFilterSelected = infoBuilder.Length <> 0
                Info = If(IsFilterSelected, My.Resources.Resources.FilterSelectionButtonTextSelected, My.Resources.Resources.FilterSelectionButtonTextNotSelected)
            End If

            FullInfo = If(fullInfoBuilder.Length = 0, My.Resources.Resources.NoFilterSelected, fullInfoBuilder.ToString)
        End Sub

        ''' <summary>
        ''' Commits through AcceptChanges only when writing the rows succeeded.
        ''' </summary>
        Private Function ApplyFilterSettings() As Boolean
            If ReApplyFilterSettings(Nothing) Then
                AcceptChanges()
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' With fields Nothing, the model's fields are used, and no fields returns False. Every
        ''' active field is reset first, so a field that no row covers ends up unfiltered. Rows
        ''' without a field are skipped. The first row that fails validation returns False, after
        ''' the reset and after the rows before it were already written.
        ''' </summary>
        Private Function ReApplyFilterSettings(fields As IEnumerable(Of FieldElement)) As Boolean
            Dim orgFieldElement As FieldElement

            If fields Is Nothing Then
                fields = PartHelper.GetFields(Model, False)
            End If

            If fields Is Nothing Then
                Return False
            End If

            ResetFilterInModelFields(fields)

            For Each filterSettingsItem In FilterItems

                If filterSettingsItem.CurrentField Is Nothing Then
                    Continue For
                End If

                filterSettingsItem.UpdateValidation()
                If filterSettingsItem.HasErrors Then
                    Return False
                End If

                ' Bool, Exception, Pictures and Group fields always filter with IsInList on the
                ' multi-select value. They are made active only when a value was picked.
                If filterSettingsItem.CurrentField.DataType = DataTypeExtended.Bool OrElse filterSettingsItem.CurrentField.DataType = DataTypeExtended.Exception OrElse filterSettingsItem.CurrentField.DataType = DataTypeExtended.Pictures OrElse filterSettingsItem.CurrentField.DataType = DataTypeExtended.Group Then
                    filterSettingsItem.CurrentField.FilterType = FilterType.IsInList
                    If filterSettingsItem.MultiFilterSettings IsNot Nothing AndAlso Not String.IsNullOrEmpty(filterSettingsItem.MultiFilterSettings.Value) Then
                        filterSettingsItem.FilterValue1 = filterSettingsItem.MultiFilterSettings.Value
                        filterSettingsItem.CurrentField.FilterValue1 = filterSettingsItem.MultiFilterSettings.Value
                        filterSettingsItem.CurrentField.IsFilterActive = True
                    End If

                ElseIf filterSettingsItem.CurrentField.DataReference IsNot Nothing Then
                    ' Data-reference fields also use IsInList, with the selected entry as value,
                    ' and are active only when that entry is non-empty.
                    filterSettingsItem.CurrentField.FilterType = FilterType.IsInList
                    filterSettingsItem.CurrentField.FilterValue1 = filterSettingsItem.DataReferenceSettings.SelectedFilter
                    If String.IsNullOrEmpty(filterSettingsItem.CurrentField.FilterValue1) Then
                        filterSettingsItem.CurrentField.IsFilterActive = False
                    Else
                        filterSettingsItem.CurrentField.IsFilterActive = True
                    End If

                ElseIf filterSettingsItem.CurrentOperator IsNot Nothing Then
                    filterSettingsItem.CurrentField.FilterType = filterSettingsItem.CurrentOperator.Key
                    ' switch if value selektion is revers
                    If filterSettingsItem.IsFilterBetween Then
                        Dim tempValue2Is1 = False
                        Dim tempValue1 As Object = Conversion.Convert(filterSettingsItem.FilterValue1, filterSettingsItem.CurrentField.DataType, True)
                        Dim tempValue2 As Object = Conversion.Convert(filterSettingsItem.FilterValue2, filterSettingsItem.CurrentField.DataType, True)
                        Select Case filterSettingsItem.CurrentField.DataType
                            Case DataTypeExtended.Currency, DataTypeExtended.Number
                                If DirectCast(tempValue1, Decimal) > DirectCast(tempValue2, Decimal) Then
                                    tempValue2Is1 = True
                                End If
                            Case DataTypeExtended.Datum, DataTypeExtended.DateTime
                                If DirectCast(tempValue1, Date) > DirectCast(tempValue2, Date) Then
                                    tempValue2Is1 = True
                                End If
                            Case DataTypeExtended.Duration, DataTypeExtended.Percentage
                                If DirectCast(tempValue1, Integer) > DirectCast(tempValue2, Integer) Then
                                    tempValue2Is1 = True
                                End If
                            Case DataTypeExtended.Text
                                If filterSettingsItem.FilterValue1 > filterSettingsItem.FilterValue2 Then
                                    tempValue2Is1 = True
                                End If
                            Case Else
                                ' compare as string
                                If filterSettingsItem.FilterValue1 > filterSettingsItem.FilterValue2 Then
                                    tempValue2Is1 = True
                                End If
                        End Select
                        If tempValue2Is1 Then
                            Dim tempStr As String = filterSettingsItem.FilterValue1
                            filterSettingsItem.FilterValue1 = filterSettingsItem.FilterValue2
                            filterSettingsItem.FilterValue2 = tempStr
                        End If
                    End If

                    ' The field receives the row's invariant strings, not its displayed values.
                    filterSettingsItem.CurrentField.FilterValue1 = filterSettingsItem.FilterValue1Invariant
                    filterSettingsItem.CurrentField.FilterValue2 = filterSettingsItem.FilterValue2Invariant
                    filterSettingsItem.CurrentField.CalculationValue = filterSettingsItem.CalculationValueInvariant
                    filterSettingsItem.CurrentField.IsFilterActive = True
                End If

                ' Values are copied onto the model's field looked up by name. A field that is not
                ' found is logged and skipped rather than aborting the apply.
                orgFieldElement = PartHelper.TryGetField(Model, filterSettingsItem.CurrentField.Name)
                If orgFieldElement IsNot Nothing Then
                    orgFieldElement.FilterValue1 = filterSettingsItem.CurrentField.FilterValue1
                    orgFieldElement.FilterValue2 = filterSettingsItem.CurrentField.FilterValue2
                    orgFieldElement.CalculationValue = filterSettingsItem.CurrentField.CalculationValue
                    orgFieldElement.IsFilterActive = filterSettingsItem.CurrentField.IsFilterActive
                    orgFieldElement.FilterType = filterSettingsItem.CurrentField.FilterType

                    ' Wildcards are added for IsLike and IsNotLike only on the model's copy. The
                    ' row's field keeps the value as entered.
                    If orgFieldElement.FilterType = FilterType.IsLike OrElse orgFieldElement.FilterType = FilterType.IsNotLike Then
                        orgFieldElement.FilterValue1 = FilterHelper.AddAnyStringWildcards(orgFieldElement.FilterValue1)
                    End If
                Else
                    TraceLog.Logger.Error($"Modelfield not found '{filterSettingsItem.CurrentField.Name}'", NameOf(ReApplyFilterSettings))
                End If
            Next

            FilterStatusApplyText = False

            Return True
        End Function

        ''' <summary>
        ''' IsRemoving makes AcceptChanges clear the service's named filter and PermaFilters instead
        ''' of storing them. Data-reference selections are emptied, the rows become one blank row
        ''' and the name list is rebuilt.
        ''' </summary>
        Private Sub RemoveFilterSettings()
            Dim fields = PartHelper.GetFields(Model, False)
            If fields Is Nothing Then
                Return
            End If
            IsRemoving = True
            ResetFilterInModelFields(fields)
            For Each filterSettingsItem In FilterItems
                If filterSettingsItem.DataReferenceSettings IsNot Nothing Then
                    filterSettingsItem.DataReferenceSettings.SetSelectedFilter("")
                End If
            Next
            FilterItems.Clear()
            FilterItems.Add(New FilterSettingsItem2(Me))
            CurrentUserFilter = Nothing
            UpdateUserFilters()
            AcceptChanges()
            IsRemoving = False
        End Sub

        ''' <summary>
        ''' Only fields that are currently active are touched. Each is set to NotFilterable and made
        ''' inactive.
        ''' </summary>
        Private Sub ResetFilterInModelFields(fields As IEnumerable(Of FieldElement))
            For Each field In fields.Where(Function(p) p.IsFilterActive)
                field.FilterType = FilterType.NotFilterable
                field.IsFilterActive = False
            Next
        End Sub

        ''' <summary>
        ''' Commits the current state. It marks the part as changed and takes EditedUserFilter as
        ''' the current named filter. In the save state (a name typed or rows edited but not saved),
        ''' the service gets no current named filter, so a name that was never saved is not restored
        ''' later. Then the presenter is updated and the info text rebuilt.
        ''' </summary>
        Private Sub AcceptChanges()
            Dim service As BasePartService

            If Model IsNot Nothing Then
                Model.HasChanges = True
            End If

            CurrentUserFilter = EditedUserFilter

            service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)

            If service IsNot Nothing Then
                If Not IsRemoving Then
                    Dim namedFilters As FilterConfigurations = Nothing
                    Select Case Model.GetType().Name
                        Case GetType(ListPart).Name
                            namedFilters = CType(Model, ListPart).NamedFilters
                        Case GetType(ChartPart).Name
                            namedFilters = CType(Model, ChartPart).NamedFilters
                        Case GetType(PivotPart).Name
                            namedFilters = CType(Model, PivotPart).NamedFilters
                    End Select
                    service.PermaFilters = namedFilters

                    If FilterStatusSaveText Then
                        service.CurrentUserFilter = Nothing
                    Else
                        service.CurrentUserFilter = CurrentUserFilter
                    End If
                    SetActiveNamedFilterName(service.CurrentUserFilter)
                    service.FilterStatusApplyText = FilterStatusApplyText
                    service.FilterStatusRecycle = FilterStatusRecycle
                    service.FilterStatusReset = FilterStatusReset
                    service.FilterStatusSave = FilterStatusSave
                    service.FilterStatusSaveText = FilterStatusSaveText
                Else
                    service.CurrentUserFilter = ""
                    service.PermaFilters = Nothing
                End If
            End If

            If Presenter IsNot Nothing Then
                Presenter.Update(True, False)
            End If

            UpdateInfo()
        End Sub

        ''' <summary>
        ''' For a ListPart, the name is stored on the model, where GetActiveNamedFilterName reads it
        ''' back during InitFilterSettings.
        ''' </summary>
        Private Sub SetActiveNamedFilterName(activeFilterName As String)
            Select Case Model.GetType().Name
                Case GetType(ListPart).Name
                    CType(Model, ListPart).ActiveNamedFilterName = activeFilterName
                Case GetType(ChartPart).Name
                Case GetType(PivotPart).Name
                    Throw New NotImplementedException()
            End Select
        End Sub

        Private Function GetActiveNamedFilterName() As String
            Dim returnName As String = Nothing
            Select Case Model.GetType().Name
                Case GetType(ListPart).Name
                    returnName = CType(Model, ListPart).ActiveNamedFilterName
                Case GetType(ChartPart).Name
                Case GetType(PivotPart).Name
                    Throw New NotImplementedException()
            End Select
            Return returnName
        End Function
    End Class
End Namespace
