' Represents one row of a multi-data-edit table as a view model whose cells are data field view
' models, and lets a table bind to them by name through ICustomTypeDescriptor. Init runs the setup
' in a fixed order. It first reflects the class's own properties, then adds data-class key and
' matchcode fields, then adds a field per ordinary template field, and finally loads the row's
' DataContainer into all fields. While the row is in use, value changes drive the decimal places
' of dependent fields and are raised as DataChanged. Focus requests, source updates, errors,
' exceptions and menu functions are forwarded to the owning DataFieldMultiEditViewModel, and macro
' functions are raised as events.
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Core.Data.Methods
Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Logging
Imports System.Globalization

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Row-level part view model. The property collection it returns from GetProperties holds the
    ''' class's reflected properties plus one RowProperty per data field, so a bound grid sees each
    ''' data field as a column of the row.
    ''' </summary>
    Friend Class RowViewModel
        Inherits PartViewModelBase
        Implements ICustomTypeDescriptor
        Implements IRaisePropertyChanged

        ''' <summary>
        ''' True while Init builds and loads the fields, so OnFieldPropertyChanged ignores the value
        ''' changes that loading produces.
        ''' </summary>
        Private _isDialogRefresh As Boolean
        Private _mdeEventsAttached As Boolean 'Kennzeichnung dass die Editor Events der gesamten MDE gebunden wurden
        ''' <summary>
        ''' Created in Init and queried by Validate. It stays Nothing after the parameterless
        ''' constructor, and Validate then returns Nothing.
        ''' </summary>
        Private _validationResults As ValidationResults
        ''' <summary>
        ''' Returned by both GetProperties overloads. It starts from the reflected class properties
        ''' and grows by one RowProperty per added data field, and FindField looks fields up in it
        ''' by name.
        ''' </summary>
        Private _properties As PropertyDescriptorCollection
        ''' <summary>
        ''' Column view models keyed by name, used to find data-class columns and the combobox
        ''' entries for template fields of the same name.
        ''' </summary>
        Private _columns As Dictionary(Of String, ColumnViewModel)
        ''' <summary>
        ''' Maps the name of a controlling field to the names of fields whose DecimalPlaces follow
        ''' that field's value. It is filled by AddDecimalPlacesDefinedByField and read in
        ''' OnFieldPropertyChanged.
        ''' </summary>
        Private _variableDecimalPlacesFields As Dictionary(Of String, List(Of String))
        ''' <summary>
        ''' Row template. Its Name decides Standard behaviour: reflected properties are added and
        ''' DataFieldToView events are wired only for "Standard". For any other name, a
        ''' PositionTemplateViewModel is created instead.
        ''' </summary>
        Private _templateMetadata As MultiDataEditPartTemplate
        ''' <summary>
        ''' One DataClassViewModel per DataClass column, keyed by column name. DataClassDataField
        ''' columns find their editor here through DataClassKeyField.
        ''' </summary>
        Private _dataClassEditorViewModels As Dictionary(Of String, DataClassViewModel)

        ''' <summary>
        ''' Passes Nothing for all base arguments and does not call Init, so columns, properties,
        ''' validation results and the template stay Nothing until Init is called.
        ''' </summary>
        Public Sub New()
            MyBase.New(Nothing, Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Calls Init with isNewData and generateDataClassDefaultKeys both False.
        ''' </summary>
        Public Sub New(columns As Dictionary(Of String, ColumnViewModel), part As PartControlBase, data As DataContainer, parentPartViewModel As PartViewModelBase, parentDataFieldViewModel As DataFieldMultiEditViewModel, metadata As MultiDataEditPart, templateMetadata As MultiDataEditPartTemplate, metadataField As DataEditPartField)

            MyBase.New(part, metadata, parentPartViewModel, parentDataFieldViewModel)

            Init(columns, part, data, parentPartViewModel, parentDataFieldViewModel, metadata, templateMetadata, metadataField, False, False)

        End Sub

        ''' <summary>
        ''' Same as the shorter constructor, but the caller chooses isNewData, which is passed to
        ''' DataFields.LoadData; data-class default keys are not generated.
        ''' </summary>
        Public Sub New(columns As Dictionary(Of String, ColumnViewModel), part As PartControlBase, data As DataContainer, parentPartViewModel As PartViewModelBase, parentDataFieldViewModel As DataFieldMultiEditViewModel, metadata As MultiDataEditPart, templateMetadata As MultiDataEditPartTemplate, metadataField As DataEditPartField, isNewData As Boolean)

            MyBase.New(part, metadata, parentPartViewModel, parentDataFieldViewModel)
            Init(columns, part, data, parentPartViewModel, parentDataFieldViewModel, metadata, templateMetadata, metadataField, isNewData, False)

        End Sub

        ''' <summary>
        ''' Full constructor: the caller also decides whether DataClass columns other than
        ''' "KtoDummy" create their editors with generated default keys.
        ''' </summary>
        Public Sub New(columns As Dictionary(Of String, ColumnViewModel), part As PartControlBase, data As DataContainer, parentPartViewModel As PartViewModelBase, parentDataFieldViewModel As DataFieldMultiEditViewModel, metadata As MultiDataEditPart, templateMetadata As MultiDataEditPartTemplate, metadataField As DataEditPartField, isNewData As Boolean, generateDataClassDefaultKeys As Boolean)

            MyBase.New(part, metadata, parentPartViewModel, parentDataFieldViewModel)

            Init(columns, part, data, parentPartViewModel, parentDataFieldViewModel, metadata, templateMetadata, metadataField, isNewData, generateDataClassDefaultKeys)

        End Sub


        ''' <summary>
        ''' Public so an existing row can be rebuilt. Each call recreates the editor map, the
        ''' validation results, the decimal-place map and the property collection before fields are
        ''' added again, and must receive a non-Nothing template, because its Name is read directly.
        ''' </summary>
        Public Sub Init(newColumns As Dictionary(Of String, ColumnViewModel), newPart As PartControlBase, newData As DataContainer, newParentPartViewModel As PartViewModelBase, newParentDataFieldViewModel As DataFieldMultiEditViewModel, newMetadata As MultiDataEditPart, templateMetadata As MultiDataEditPartTemplate, metadataField As DataEditPartField, isNewData As Boolean, generateDataClassDefaultKeys As Boolean)
            ' Set before any field exists and cleared only after LoadData and the template
            ' description, so no DataChanged is raised for the initial values.
            _isDialogRefresh = True

            ' Rebinds the base to the new part, metadata and parents before anything reads
            ' Metadata or ParentPartViewModel.
            ReInit(newPart, newMetadata, newParentPartViewModel, newParentDataFieldViewModel)
            _dataClassEditorViewModels = New Dictionary(Of String, DataClassViewModel)

            ' Model must be assigned before the field setup, because
            ' AddDecimalPlacesDefinedByField reads the controlling field's initial value from
            ' Model by name.
            Model = newData

            _templateMetadata = templateMetadata
            _isInit = True

            _columns = newColumns

            _validationResults = New ValidationResults(Me)
            _variableDecimalPlacesFields = New Dictionary(Of String, List(Of String))
            ' Passing True makes TypeDescriptor reflect the class's own properties instead of
            ' calling back into GetProperties. That matters because GetProperties returns
            ' _properties, which is Nothing at this point. The result is copied into a new,
            ' writable collection so RowProperty entries can be added.
            _properties = New PropertyDescriptorCollection(TypeDescriptor.GetProperties(Me, True).Cast(Of PropertyDescriptor).ToArray)
            ' Data-class fields are added before template fields. InitTemplateFields skips
            ' DataClass and matchcode types and checks DataFields.ContainsKey, so a name added
            ' here is not added twice.
            InitTemplateDataClassFields(generateDataClassDefaultKeys)
            ' Only the "Standard" template gets a RowProperty for each ordinary template field;
            ' other templates still get the fields in DataFields, but not as bindable row
            ' properties.
            InitTemplateFields(newPart, (_templateMetadata.Name = "Standard"))
            ' Clears the dirty flag after the fields are built, before the data is loaded.
            IsDialogDirty = False


            ' Loads after every field and handler exists. Value changes raised here are ignored
            ' because _isDialogRefresh is still True.
            DataFields.LoadData(Model, isNewData)

            ' Non-Standard templates get a description view model built over the same DataFields
            ' collection; for "Standard", TemplateDescription stays Nothing.
            If _templateMetadata.Name <> "Standard" Then
                _templateDescription = New PositionTemplateViewModel(DataFields, _templateMetadata, newPart, newMetadata, newParentPartViewModel, newParentDataFieldViewModel)
            End If
            _isDialogRefresh = False

            InitCommands()

        End Sub

        ''' <summary>
        ''' Two passes are needed. DataClassDataField columns refer to a DataClass column through
        ''' DataClassKeyField, so every DataClassViewModel must exist before any dependent column is
        ''' resolved, whatever order the columns dictionary yields. For example, a DataClass column
        ''' "ColA" and a column "ColB" with DataClassKeyField "ColA": pass one creates ColA's editor
        ''' and adds its Field1 and Matchcode1; pass two finds "ColA" in the map and adds that
        ''' editor's Field2 and Matchcode2.
        ''' </summary>
        Private Sub InitTemplateDataClassFields(generateNewKeys As Boolean)
            Dim dataFieldDataClassKey1 As DataFieldViewModel = Nothing
            Dim dataFieldDataClassKey2 As DataFieldViewModel = Nothing

            Dim dataFieldMatchcode1 As DataFieldViewModel = Nothing
            Dim dataFieldMatchcode2 As DataFieldViewModel = Nothing


            Dim dataClassColumns As New List(Of ColumnViewModel)
            Dim thisEditorViewModel As DataClassViewModel

            ' Locals are reset on each iteration so a column that is not a DataClass does not
            ' reuse the previous column's fields.
            For Each column As ColumnViewModel In _columns.Values
                dataFieldDataClassKey1 = Nothing
                dataFieldDataClassKey2 = Nothing
                thisEditorViewModel = Nothing

                dataFieldMatchcode1 = Nothing
                dataFieldMatchcode2 = Nothing


                ' Columns without a DataClass, and DataClass columns whose data type is neither
                ' case, leave dataFieldDataClassKey1 as Nothing and are skipped below.
                If column.DataClass IsNot Nothing Then
                    Select Case CType(column.Metadata, DataPartField).DataType
                        Case Renlarex.Shared.RealTimeData.Common.Enumerations.DataTypeDataRecord.DataClass
                            Dim generateKeysForColumn As Boolean = generateNewKeys
                            If CType(column.Metadata, DataPartField).Name = "KtoDummy" Then
                                ' Only the "KtoDummy" column itself is created with False. Later
                                ' DataClass columns in this loop use the parameter's value.
                                generateKeysForColumn = False
                            End If
                            thisEditorViewModel = column.CreateDataClassViewModel(generateKeysForColumn)
                            _dataClassEditorViewModels.Add(column.Name, thisEditorViewModel)
                            dataFieldDataClassKey1 = thisEditorViewModel.Field1
                            dataFieldDataClassKey2 = thisEditorViewModel.Field2
                            dataFieldMatchcode1 = thisEditorViewModel.Matchcode1
                            dataFieldMatchcode2 = thisEditorViewModel.Matchcode2

                        ' Only collected here; these columns are resolved in the second loop, once
                        ' all DataClass editors exist.
                        Case Renlarex.Shared.RealTimeData.Common.Enumerations.DataTypeDataRecord.DataClassDataField
                            dataClassColumns.Add(column)
                    End Select
                End If
                ' Skips DataClassDataField columns and any DataClass editor without a Field1.
                If dataFieldDataClassKey1 Is Nothing Then
                    Continue For
                End If
                AddDataFieldHandler(dataFieldDataClassKey1)

                ' The key field becomes a bindable row property under its own name and joins
                ' DataFields, so LoadData fills it and value changes reach OnFieldPropertyChanged.
                _properties.Add(New RowProperty(dataFieldDataClassKey1))
                DataFields.Add(dataFieldDataClassKey1)

                ' Matchcode1 is added as a row property and field only when the editor provides
                ' one; it gets no change handler here.
                If thisEditorViewModel IsNot Nothing Then
                    If dataFieldMatchcode1 IsNot Nothing Then
                        _properties.Add(New RowProperty(dataFieldMatchcode1))
                        DataFields.Add(thisEditorViewModel.Matchcode1)
                    End If
                End If

                ' Both key fields take their decimal places from the column metadata. Field2 is
                ' checked because an editor may have only one key field.
                AddDecimalPlacesDefinedByField(column.Metadata, dataFieldDataClassKey1)
                If dataFieldDataClassKey2 IsNot Nothing Then
                    AddDecimalPlacesDefinedByField(column.Metadata, dataFieldDataClassKey2)
                End If
            Next

            ' Columns whose DataClassKeyField is empty or names no created editor are ignored
            ' without error.
            For Each column As ColumnViewModel In dataClassColumns
                Dim dataFieldDataClassField1 As DataFieldViewModel = Nothing
                Dim dataFieldDataClassField2 As DataFieldViewModel = Nothing

                Dim thisDataClassEditorViewModel As DataClassViewModel = Nothing

                ' DataClassKeyField is the column name of the DataClass column whose editor
                ' provides this column's field.
                If Not String.IsNullOrEmpty(CType(column.Metadata, DataPartField).DataClassKeyField) Then
                    If _dataClassEditorViewModels.ContainsKey(CType(column.Metadata, DataPartField).DataClassKeyField) Then
                        thisDataClassEditorViewModel = _dataClassEditorViewModels(CType(column.Metadata, DataPartField).DataClassKeyField)
                        ' The dependent column is represented by the referenced editor's Field2,
                        ' so the DataClass column and this column share one editor.
                        dataFieldDataClassField1 = thisDataClassEditorViewModel.Field2

                        AddDataFieldHandler(dataFieldDataClassField1)
                        _properties.Add(New RowProperty(dataFieldDataClassField1))
                        DataFields.Add(dataFieldDataClassField1)
                        If thisDataClassEditorViewModel IsNot Nothing Then
                            If thisDataClassEditorViewModel.Matchcode2 IsNot Nothing Then
                                _properties.Add(New RowProperty(thisDataClassEditorViewModel.Matchcode2))
                                ' Several dependent columns can share one editor. The Matchcode2
                                ' RowProperty is added each time, but it enters DataFields only
                                ' once.
                                If Not DataFields.ContainsKey(thisDataClassEditorViewModel.Matchcode2.Name) Then
                                    DataFields.Add(thisDataClassEditorViewModel.Matchcode2)
                                End If
                            End If
                        End If

                        AddDecimalPlacesDefinedByField(column.Metadata, dataFieldDataClassField1)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Die DataFields werden aus den Template-Spalten generiert
        ''' </summary>
        ''' <param name="partControl"></param>
        ''' <param name="addProperties"></param>
        ''' <remarks>ACHTUNG: Funktion wird auch von Dialog aus dem datafieldCombobbox aufgerufen. Dort wären jetzt schon die DataFields befüllt und der Aufruf hätte die Referenz auf ">dataFields" gekappt</remarks>
        Public Sub InitTemplateFields(partControl As PartControlBase, addProperties As Boolean)
            ' dataField is declared outside the loop, so its value carries into the next
            ' iteration; see the Nothing check after the Select.
            Dim dataField As DataFieldViewModel = Nothing

            ' Template.Fields decides which fields exist and in which order; _columns only
            ' supplies combobox entries for fields of the same name.
            For Each templateField As MultiDataEditPartField In Template.Fields
                Select Case templateField.DataType

                    ' These key and timestamp types cannot appear in a table row. The exception is
                    ' logged, then thrown, so Init fails for the whole row.
                    Case DataTypeDataRecord.GUID, DataTypeDataRecord.PrimaryKey, DataTypeDataRecord.RowTimeStamp
                        Dim exception As New Exception(String.Format(CultureInfo.CurrentCulture, "Der Datentyp wird in Tabellen nicht unterstützt. Datentyp={0}, Feldname='{1}'", templateField.DataType, templateField.Name))
                        TraceLog.Logger.LogError(exception)
                        Throw exception

                    ' Data-class fields were created by InitTemplateDataClassFields, so no new
                    ' field is made for them here.
                    Case DataTypeDataRecord.DataClass, DataTypeDataRecord.DataClassDataField

                    ' Matchcode fields come from the DataClassViewModel, as Matchcode1 and
                    ' Matchcode2, so none are created here.
                    Case DataTypeDataRecord.DataClassMatchcode, DataTypeDataRecord.DataClassDataFieldMatchcode

                    Case Else
                        ' A data reference makes the field a combobox, whatever its DataType. Its
                        ' entries come from the column of the same name.
                        If Not templateField.DataReference Is Nothing Then
                            'Combo
                            Dim dataFieldMissing = True
                            Dim comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry) = Nothing
                            Dim column As ColumnViewModel = Nothing
                            ' Without a column of the same name, comboboxEntries stays Nothing,
                            ' dataFieldMissing stays True and no Entries are assigned.
                            If _columns.TryGetValue(templateField.Name, column) Then
                                ' Without a service assembly, the row uses the column's own
                                ' entries collection. With one, it gets a new collection filled
                                ' with the column's entries, so changes to the row's list do not
                                ' reach the column.
                                If String.IsNullOrEmpty(templateField.DataReferenceServiceAssemblyName) Then
                                    'Im dafault constructor wurde im InitTable schon die externe Klasse aufgerufen.
                                    'Damit stehen schlimstenfalls die values in die column drin.
                                    comboboxEntries = column.ComboboxEntries
                                Else
                                    'Im default constructor wurde im InitTable schon die externe Klasse aufgerufen.
                                    'Damit stehen schlimstenfalls die values in die column drin.
                                    comboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)
                                    If column.ComboboxEntries IsNot Nothing Then
                                        comboboxEntries.AddRange(column.ComboboxEntries)
                                    End If
                                End If
                                ' In the shared case, the column may have no entries yet; in the
                                ' copy case, a new collection always exists once the column was
                                ' found.
                                If comboboxEntries IsNot Nothing Then
                                    dataFieldMissing = False
                                End If
                            End If

                            ' When a DataReferenceFilter is set, the constructor always receives
                            ' False for the last argument; otherwise it receives dataFieldMissing.
                            If Not String.IsNullOrWhiteSpace(templateField.DataReferenceFilter) Then
                                dataField = New DataFieldComboboxViewModel(partControl, templateField, ParentPartViewModel, CType(Metadata, DataContainer).KeyValue, False)
                            Else
                                dataField = New DataFieldComboboxViewModel(partControl, templateField, ParentPartViewModel, CType(Metadata, DataContainer).KeyValue, dataFieldMissing)
                            End If
                            ' Entries are assigned only when a collection was found, so the
                            ' combobox keeps whatever its constructor set up otherwise.
                            If Not dataFieldMissing Then
                                CType(dataField, DataFieldComboboxViewModel).Entries = comboboxEntries
                            End If
                        Else
                            Select Case templateField.DataType
                                Case DataTypeDataRecord.Boolean
                                    dataField = New DataFieldCheckBoxViewModel(templateField, ParentPartViewModel)
                                Case DataTypeDataRecord.Text, DataTypeDataRecord.Memo, DataTypeDataRecord.LongText, DataTypeDataRecord.AltText, DataTypeDataRecord.Integer, DataTypeDataRecord.Currency, DataTypeDataRecord.Number
                                    ' Any IsFormattedText value above No selects the rich-text
                                    ' box. Both text variants get GetFunctionButtonTitle to look
                                    ' up button titles from this row's function set.
                                    If templateField.IsFormattedText > FormattedTextEnum.No Then
                                        dataField = New DataFieldRtfBoxViewModel(templateField, Template, ParentPartViewModel)
                                        dataField.GetFunctionButtonTitle = AddressOf GetFunctionButtonTitle
                                    Else
                                        dataField = New DataFieldTextBoxViewModel(templateField, ParentPartViewModel)
                                        dataField.GetFunctionButtonTitle = AddressOf GetFunctionButtonTitle
                                    End If
                                Case DataTypeDataRecord.ImageStrip
                                    dataField = New DataFieldImageStripViewModel(templateField, ParentPartViewModel)
                                Case DataTypeDataRecord.ListBoxStatic
                                    dataField = New DataFieldComboboxViewModel(partControl, templateField, ParentPartViewModel)
                                ' A List field without a data reference still takes its entries
                                ' from the same-named column. Unlike the data-reference case, the
                                ' constructor always receives False for the last argument.
                                Case DataTypeDataRecord.List
                                    Dim comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry) = Nothing
                                    Dim dataFieldMissing = True
                                    Dim column As ColumnViewModel = Nothing
                                    If _columns.TryGetValue(templateField.Name, column) Then
                                        'Im dafault constructor wurde im InitTable schon die externe Klasse aufgerufen.
                                        'Damit stehen schlimstenfalls die values in die column drin.
                                        comboboxEntries = column.ComboboxEntries
                                    End If
                                    If comboboxEntries IsNot Nothing Then
                                        dataFieldMissing = False
                                    End If
                                    dataField = New DataFieldComboboxViewModel(partControl, templateField, ParentPartViewModel, CType(Metadata, DataContainer).KeyValue, False)
                                    If Not dataFieldMissing Then
                                        CType(dataField, DataFieldComboboxViewModel).Entries = comboboxEntries
                                    End If

                                Case DataTypeDataRecord.DatePicker, DataTypeDataRecord.DateTime
                                    dataField = New DataFieldDatePickerViewModel(templateField, ParentPartViewModel)
                                ' Any data type not handled above stops Init with an exception, so
                                ' each template field type must map to a field view model.
                                Case Else
                                    Throw New Exception("Unbehandelter Datentyp: templateField.DataType=" + templateField.DataType.ToString)
                            End Select
                        End If
                End Select

                'Hier die Steuerfelder abhandeln und aufnehmen
                If dataField IsNot Nothing Then
                    AddDataFieldHandler(dataField)

                    ' Fields whose name is already in DataFields, for example data-class fields
                    ' added earlier, are not added to DataFields or _properties again. The handler
                    ' and the decimal-place registration still run for them.
                    If Not DataFields.ContainsKey(dataField.Name) Then
                        If addProperties Then
                            _properties.Add(New RowProperty(dataField))
                        End If
                        DataFields.Add(dataField)
                    End If
                    ' Registers a decimal-place dependency when the template field declares one.
                    AddDecimalPlacesDefinedByField(templateField, dataField)

                End If
            Next
        End Sub

        ''' <summary>
        ''' Every field added to the row gets this PropertyChanged handler, which turns Value
        ''' changes into DataChanged for the row.
        ''' </summary>
        Private Sub AddDataFieldHandler(dataField As DataFieldViewModel)
            AddHandler dataField.PropertyChanged, AddressOf OnFieldPropertyChanged

            ' Only the Standard template routes a field's focus and source-update requests to the
            ' parent table. The Remove before the Add keeps it at one DataFieldToView subscription
            ' per field, even when a field passes through here more than once.
            If Template.Name = "Standard" Then
                RemoveHandler dataField.DataFieldToViewEvent, AddressOf OnDataFieldToView
                AddHandler dataField.DataFieldToViewEvent, AddressOf OnDataFieldToView
            End If
        End Sub

        ''' <summary>
        ''' Ignored when no controlling field is named, or when the parent defines the decimal
        ''' places. Otherwise it sets the current decimal places from the controlling value in Model
        ''' and records the dependency for later changes. For example, DecimalPlacesDefinedByField
        ''' "Dec" with Model("Dec") = 2 gives DecimalPlaces 2 and maps "Dec" to this field's name.
        ''' </summary>
        Private Sub AddDecimalPlacesDefinedByField([field] As MultiDataEditPartField, dataField As DataFieldViewModel)
            If Not String.IsNullOrEmpty([field].DecimalPlacesDefinedByField) AndAlso Not [field].IsDecimalPlacesDefinitionInParent Then
                Dim listOfFields As List(Of String) = Nothing
                dataField.DecimalPlaces = GetDecimalPlaces(Model([field].DecimalPlacesDefinedByField))
                ' The first dependent field creates the list for that controlling name; later ones
                ' append, so one controlling field can drive several fields.
                If Not _variableDecimalPlacesFields.TryGetValue([field].DecimalPlacesDefinedByField, listOfFields) Then
                    listOfFields = New List(Of String)
                    _variableDecimalPlacesFields.Add([field].DecimalPlacesDefinedByField, listOfFields)
                End If
                listOfFields.Add([field].Name)
            End If
        End Sub

        ''' <summary>
        ''' Non-numeric values, including Nothing, give 0.
        ''' </summary>
        Private Function GetDecimalPlaces(value As Object) As Short
            Dim decimalPlaces As Short = 0
            If IsNumeric(value) Then
                ' CInt rounds before the narrowing, so "2.6" gives 3. A value outside the Short
                ' range makes CShort throw an OverflowException.
                decimalPlaces = CShort(CInt(value))
            End If
            Return decimalPlaces
        End Function

        ''' <summary>
        ''' Expects the name to belong to a RowProperty in _properties; a reflected class property
        ''' or an unknown name does not produce a field.
        ''' </summary>
        Private Function FindField(name As String) As DataFieldViewModel
            Dim rowProperty As RowProperty = CType(_properties.Find(name, True), RowProperty)
            Return rowProperty.Field
        End Function

        Public Function TryFindDataClassEditorViewModel(name As String) As DataClassViewModel
            Dim dataClassEditorViewModel As DataClassViewModel = Nothing
            If _dataClassEditorViewModels.TryGetValue(name, dataClassEditorViewModel) Then
                Return dataClassEditorViewModel
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns an empty string when there is no metadata or function set, when the name is
        ''' empty, or when zero or several functions carry that name. A title is returned only for
        ''' exactly one match.
        ''' </summary>
        Public Function GetFunctionButtonTitle(functionName As String) As String

            If Metadata Is Nothing OrElse Metadata.FunctionSet Is Nothing Then
                Return String.Empty
            End If


            If String.IsNullOrEmpty(functionName) Then
                Return String.Empty
            End If

            Dim itemenum = Metadata.FunctionSet.Functions.Where(Function(functionItem) functionItem.Name = functionName)
            If itemenum.Count <> 1 Then
                Return String.Empty
            End If

            Return itemenum(0).Title
        End Function

        ''' <summary>
        ''' Walks up the parent chain and stops at the first DataEditPartViewModel, which is
        ''' returned. Without any parent, the row itself is the main part. If no ancestor is a
        ''' DataEditPartViewModel, the topmost parent is returned: with parents P1 (not DataEdit)
        ''' and P2 (DataEdit), the loop moves from P1 to P2 and returns P2; if P1 had no parent, it
        ''' returns P1.
        ''' </summary>
        Public Overrides Function GetMainPartViewModel() As PartViewModelBase
            Dim parentPartViewModel = GetParentPartViewModel()
            If parentPartViewModel Is Nothing Then
                Return Me
            End If
            Dim mainPartViewModel = GetParentPartViewModel()
            While parentPartViewModel IsNot Nothing AndAlso TypeOf parentPartViewModel IsNot DataEdit.View.DataEditPartViewModel
                parentPartViewModel = mainPartViewModel.GetParentPartViewModel()
                If parentPartViewModel IsNot Nothing Then
                    mainPartViewModel = parentPartViewModel
                End If
            End While
            Return mainPartViewModel

        End Function

        Private Sub InitCommands()
        End Sub

        Private _additionalParameters As AdHocFilterSearchParameters
        ''' <summary>
        ''' The getter never returns Nothing. A missing value is replaced by a new
        ''' AdHocFilterSearchParameters on read, and assigning Nothing does the same on write.
        ''' </summary>
        Public Property AdditionalParameters As AdHocFilterSearchParameters
            Get
                If _additionalParameters Is Nothing Then
                    _additionalParameters = New AdHocFilterSearchParameters
                End If
                Return _additionalParameters
            End Get
            Set(value As AdHocFilterSearchParameters)
                _additionalParameters = value
                If _additionalParameters Is Nothing Then
                    _additionalParameters = New AdHocFilterSearchParameters
                End If
            End Set
        End Property

        Private _templateDescription As PositionTemplateViewModel
        ''' <summary>
        ''' Nothing for the "Standard" template; set by Init otherwise.
        ''' </summary>
        Public ReadOnly Property TemplateDescription As PositionTemplateViewModel
            Get
                Return _templateDescription
            End Get
        End Property


        Public ReadOnly Property Columns As Dictionary(Of String, ColumnViewModel)
            Get
                Return _columns
            End Get
        End Property

        Private _isInit As Boolean
        Public ReadOnly Property IsInit As Boolean
            Get
                Return _isInit
            End Get
        End Property

        Public ReadOnly Property Template As MultiDataEditPartTemplate
            Get
                Return _templateMetadata
            End Get
        End Property

        ''' <summary>
        ''' Hides the base Metadata with a typed view; it is Nothing when the base metadata is not a
        ''' MultiDataEditPart.
        ''' </summary>
        Public Shadows ReadOnly Property Metadata As MultiDataEditPart
            Get
                Return TryCast(MyBase.Metadata, MultiDataEditPart)
            End Get
        End Property

        ''' <summary>
        ''' Returns an empty string rather than Nothing when there is no model or the model's key is
        ''' Nothing or empty.
        ''' </summary>
        Public ReadOnly Property KeyValue As String
            Get
                If Me.Model Is Nothing Then
                    Return String.Empty
                End If

                If String.IsNullOrEmpty(Me.Model.KeyValue) Then
                    Return String.Empty
                Else
                    Return Me.Model.KeyValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' Normalised like KeyValue. The UUID also identifies the row when field errors are
        ''' reported to the parent part.
        ''' </summary>
        Public ReadOnly Property UuidValue As String
            Get
                If Me.Model Is Nothing Then
                    Return String.Empty
                End If

                If String.IsNullOrEmpty(Me.Model.UuidValue) Then
                    Return String.Empty
                Else
                    Return Me.Model.UuidValue
                End If
            End Get
        End Property

        Friend Property MdeEventsAttached As Boolean
            Get
                Return _mdeEventsAttached
            End Get
            Set(value As Boolean)
                _mdeEventsAttached = value
            End Set
        End Property

        ''' <summary>
        ''' Constant True for every row of this class.
        ''' </summary>
        Public ReadOnly Property IsBelegPositionen As Boolean
            Get
                Return True
            End Get
        End Property


#Region "ICustomTypeDescriptor interface"

        Public Function GetAttributes() As System.ComponentModel.AttributeCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me)
        End Function

        Public Function GetClassName() As String Implements System.ComponentModel.ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me)
        End Function

        Public Function GetComponentName() As String Implements System.ComponentModel.ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me)
        End Function

        Public Function GetConverter() As System.ComponentModel.TypeConverter Implements System.ComponentModel.ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me)
        End Function

        Public Function GetDefaultEvent() As System.ComponentModel.EventDescriptor Implements System.ComponentModel.ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me)
        End Function

        Public Function GetDefaultProperty() As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.ICustomTypeDescriptor.GetDefaultProperty
            Return TypeDescriptor.GetDefaultProperty(Me)
        End Function

        Public Function GetEditor(ByVal editorBaseType As System.Type) As Object Implements System.ComponentModel.ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType)
        End Function

        Public Function GetEvents() As System.ComponentModel.EventDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me)
        End Function

        Public Function GetEvents(ByVal attributes() As System.Attribute) As System.ComponentModel.EventDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes)
        End Function

        ''' <summary>
        ''' Returns the combined reflected and RowProperty collection built in Init, so the binding
        ''' engine sees data fields as properties of the row.
        ''' </summary>
        Public Function GetProperties() As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetProperties
            Return _properties
        End Function

        ''' <summary>
        ''' The attribute filter is not applied; the same collection as the parameterless overload
        ''' is returned.
        ''' </summary>
        Public Function GetProperties(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ICustomTypeDescriptor.GetProperties
            Return _properties
        End Function

        ''' <summary>
        ''' Every descriptor in _properties, including the RowProperty entries, is owned by the row
        ''' itself.
        ''' </summary>
        Public Function GetPropertyOwner(ByVal pd As System.ComponentModel.PropertyDescriptor) As Object Implements System.ComponentModel.ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function


        Public Sub RaisePropertyChanged(propertyName As String) Implements IRaisePropertyChanged.RaisePropertyChanged
            OnPropertyChanged(propertyName)
        End Sub

        ''' <summary>
        ''' Error text for a property comes from the ValidationResults created in Init.
        ''' </summary>
        Protected Overrides Function Validate(propertyName As String) As String
            If _validationResults IsNot Nothing Then
                Return _validationResults.GetError(propertyName)
            End If
            Return Nothing
        End Function

#End Region

        ''' <summary>
        ''' For each DataClass column's editor, removes cached data for the editor's current Field1
        ''' value, so the next lookup of that key is not served from the cache.
        ''' </summary>
        Public Sub DeleteCachedClassValues()
            For Each kvp As KeyValuePair(Of String, DataClassViewModel) In _dataClassEditorViewModels
                Dim dataClassEditorViewModel = kvp.Value
                If dataClassEditorViewModel IsNot Nothing Then
                    dataClassEditorViewModel.DoDataDeleteFromCache(dataClassEditorViewModel.Field1.Value)
                End If
            Next
        End Sub

#Region "DataField Handling"

        ''' <summary>
        ''' Handles only events from fields wired by AddDataFieldHandler, which is done for the
        ''' Standard template only. UncommittedValue and any other type cause no action, but the
        ''' event is always marked handled.
        ''' </summary>
        Private Sub OnDataFieldToView(ByVal sender As Object, e As DataFieldToViewEventArgs)

            Select Case e.Type
                Case DataFieldToViewEnum.SetKeyboardFocus
                    Me.OnSetKeyboardFocus(sender, e.Cancel)

                Case DataFieldToViewEnum.UpdateSourceValue
                    Me.OnUpdateSourceValue(sender, New EventArgs)

                Case DataFieldToViewEnum.UncommittedValue
            End Select
            e.Handled = True

        End Sub

        ''' <summary>
        ''' The parent table moves focus to the cell of this row whose column has the field's name.
        ''' The cancel argument is not used.
        ''' </summary>
        Private Sub OnSetKeyboardFocus(sender As Object, ByRef cancel As Boolean)
            Dim dataField As DataFieldViewModel = CType(sender, DataFieldViewModel)
            ParentDataFieldViewModel.SetFocusToCell(Me, dataField.Name)
        End Sub

        ''' <summary>
        ''' The parent table updates the source for the whole row, not only the sending field.
        ''' </summary>
        Private Sub OnUpdateSourceValue(sender As Object, e As EventArgs)
            Dim dataField As DataFieldViewModel = CType(sender, DataFieldViewModel)
            ParentDataFieldViewModel.TableUpdateSourceValue(Me)
        End Sub

        ''' <summary>
        ''' Only Value changes count. Each dependent field registered for the sender gets new
        ''' decimal places from the sender's value, and then DataChanged is raised for the row with
        ''' the field name. For example, if "Dec" changes to 3, every field listed under "Dec" gets
        ''' DecimalPlaces 3.
        ''' </summary>
        Private Sub OnFieldPropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            ' Skipped during Init, because decimal places were already set from Model and loading
            ' should not report data as changed.
            If _isDialogRefresh Then
                Return
            End If
            If e.PropertyName = "Value" Then
                Dim dataField As DataFieldViewModel = CType(sender, DataFieldViewModel)
                Dim listOfFields As List(Of String) = Nothing
                If _variableDecimalPlacesFields.TryGetValue(dataField.Name, listOfFields) Then
                    For Each fieldName As String In listOfFields
                        FindField(fieldName).DecimalPlaces = GetDecimalPlaces(dataField.Value)
                    Next
                End If
                'Die DataChanged Events aufs Parentdatafield löst die eigentliche DataChanged Benachrichtigung aus
                Dim args As New PropertyChangedEventArgs(dataField.Name)
                RaiseDataChanged(Me, args)
            End If
        End Sub


        ''' <summary>
        ''' The incoming names are ignored and replaced by the multi-edit field's name and this
        ''' row's UUID, so the parent part can tell which row of which table changed its error
        ''' state. A row without a Model fails here.
        ''' </summary>
        Public Overrides Sub DataFieldHasErrorsChanged(dummy1 As String, dummy2 As String, dataField As DataFieldViewModel)
            ParentPartViewModel.DataFieldHasErrorsChanged(ParentDataFieldViewModel.Name, Model.UuidValue, dataField)
        End Sub

#End Region

        ''' <summary>
        ''' Exceptions are reported as failures on the owning table with an empty message.
        ''' </summary>
        Public Overrides Sub ShowException(ex As System.Exception)
            ParentDataFieldViewModel.AddFailure("", ex)
        End Sub

#Region "ExecuteFunction"

        Friend Overrides Function ExecuteFunction(sender As Object, functionname As String, parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As System.Exception) As Boolean
            'Leitet man ab, wenn notwendig
            Return True
        End Function

        Friend Overrides Function ExecuteFunction(sender As Object, func As [Function], parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As System.Exception) As Boolean
            'Leitet man ab, wenn notwendig
            Return True
        End Function

        ''' <summary>
        ''' Handlers of the raised event may set Cancel; the function reports success only if they
        ''' did not.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As CallContextMenuParameters) As Boolean
            RaiseExecuteFunctionByMacro(Me, New EventArgs(Of CallContextMenuParameters)(parameters))
            Return Not parameters.Cancel
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As SaveDataRecordParameters) As Boolean
            RaiseExecuteFunctionByMacro(Me, New EventArgs(Of SaveDataRecordParameters)(parameters))
            Return Not parameters.Cancel
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As LoadDataRecordParameters) As Boolean
            RaiseExecuteFunctionByMacro(Me, New EventArgs(Of LoadDataRecordParameters)(parameters))
            Return Not parameters.Cancel
        End Function

        ''' <summary>
        ''' Message-list macros cannot be cancelled through this path, so both overloads always
        ''' report success.
        ''' </summary>
        Friend Overrides Function ExecuteMacroFunction(parameters As ErrorToMessageListParameters) As Boolean
            RaiseExecuteFunctionByMacro(Me, New EventArgs(Of ErrorToMessageListParameters)(parameters))
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As InfoToMessageListParameters) As Boolean
            RaiseExecuteFunctionByMacro(Me, New EventArgs(Of InfoToMessageListParameters)(parameters))
            Return True
        End Function


        ''' <summary>
        ''' Delegates to the owning table as a user call. On failure, an exception is reported with
        ''' the cancel message; without an exception, a non-empty cancel message is reported as an
        ''' error; a failure with neither is not reported. The table's result is returned unchanged.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(functionName As String) As Boolean
            Dim cancelMessage As String = ""
            Dim ex As System.Exception = Nothing

            Dim ret As Boolean = ParentDataFieldViewModel.ExecuteFunction(Nothing, functionName, Nothing, True, cancelMessage, ex)
            If Not ret Then
                If ex IsNot Nothing Then
                    ParentDataFieldViewModel.AddFailure(cancelMessage, ex)
                ElseIf Not String.IsNullOrEmpty(cancelMessage) Then
                    ParentDataFieldViewModel.AddFailure(DataActionResultMessageSeverity.Error, cancelMessage, "", "")
                End If
            End If
            Return ret

        End Function

        ''' <summary>
        ''' Same flow as the name-based overload, but passes the function object to the owning
        ''' table.
        ''' </summary>
        Friend Overrides Function ExecuteMenuFunction(func As [Function]) As Boolean
            Dim cancelMessage As String = ""
            Dim ex As System.Exception = Nothing

            Dim ret As Boolean = ParentDataFieldViewModel.ExecuteFunction(Nothing, func, Nothing, True, cancelMessage, ex)
            If Not ret Then
                If ex IsNot Nothing Then
                    ParentDataFieldViewModel.AddFailure(cancelMessage, ex)
                ElseIf Not String.IsNullOrEmpty(cancelMessage) Then
                    ParentDataFieldViewModel.AddFailure(DataActionResultMessageSeverity.Error, cancelMessage, "", "")
                End If
            End If
            Return ret

        End Function
#End Region


        ''' <summary>
        ''' Runs only when OnCurrent has at least one macro, and labels the run with the part name.
        ''' The cancel flag is not evaluated, and any exception is swallowed.
        ''' </summary>
        Public Sub ExecuteOnCurrentMacro()
            Try
                If Metadata IsNot Nothing AndAlso Metadata.OnCurrent IsNot Nothing AndAlso Metadata.OnCurrent.Count > 0 Then
                    Dim isCanceled As Boolean
                    ExecuteMacro(Metadata.OnCurrent, Metadata.Name + ".OnCurrent", isCanceled)
                End If
            Catch
                'Beim OnCurrent kein Error - Handling
            End Try
        End Sub

        ''' <summary>
        ''' Runs the given macros labelled with the part name plus ".OnEnter". Unlike
        ''' ExecuteOnCurrentMacro, exceptions are not caught, and Metadata must not be Nothing when
        ''' macros are passed.
        ''' </summary>
        Public Sub ExecuteOnEnterMacro(macros As Macros)
            If macros IsNot Nothing AndAlso macros.Count > 0 Then
                Dim isCanceled As Boolean
                ExecuteMacro(macros, Metadata.Name + ".OnEnter", isCanceled)
            End If
        End Sub

    End Class
End Namespace
