' Presents one metadata field as a column of a multi-row edit grid, turning the field's settings
' into the width, visibility, editor, filter and button values the view binds to. The constructor
' resolves the field's data class and lookup, then fills the combo box entries from a data
' reference or from indexed infos, either at once or through an asynchronous post-initialize task.
' Button and context-menu commands act on the owning multi-edit view model's focused row, reaching
' this column's cell by its Name. Context-menu work goes through a short-lived DataClassViewModel
' whose menu and search events are wired back to this column and the part control.
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Infrastructure.Extensions
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Udc
Imports System.IO
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Core.Collections
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Core.Data

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' Holds no per-row values: each property reads the metadata field or the resolved data class,
    ''' and row data is reached only through the multi-edit view model's FocusedRow.
    ''' </summary>
    Friend Class ColumnViewModel
        Inherits ViewModelBase
        Implements IAsyncInitializedViewModel

        ''' <summary>
        ''' Together with BitmapExtension and the shared application path, this builds the function
        ''' button's image file path.
        ''' </summary>
        Private Const BitmapFolder As String = "Bitmaps\UI"
        Private Const BitmapExtension As String = ".png"

        Private ReadOnly _metadataField As MultiDataEditPartField
        ''' <summary>
        ''' Secondary field, passed as the second field to every DataClassViewModel this column
        ''' creates.
        ''' </summary>
        Private ReadOnly _metadataField2 As MultiDataEditPartField
        Private ReadOnly _parentViewModel As PartViewModelBase
        Private ReadOnly _parent As MultiDataEditPart
        Private ReadOnly _metadataDataClass As DataClass
        Private ReadOnly _metadataDataClassLookup As DataClassLookup
        Private ReadOnly _partControl As IPartControl
        Private ReadOnly _multiEditViewModel As DataFieldMultiEditViewModel

        ''' <summary>
        ''' Can stay Nothing when the field has neither a data reference nor usable indexed infos,
        ''' or when its data reference has a filter.
        ''' </summary>
        Private _comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry)

        ''' <summary>
        ''' When allowAsyncPostInitializing is True, data-reference entries load in the background
        ''' and ComboboxEntries may still be Nothing after construction; callers should await
        ''' AsyncPostInitializeTask first.
        ''' </summary>
        Public Sub New(partControl As IPartControl,
                       metadataField As MultiDataEditPartField,
                       metadataField2 As MultiDataEditPartField,
                       parent As MultiDataEditPart,
                       parentViewModel As PartViewModelBase,
                       multiEditViewModel As DataFieldMultiEditViewModel,
                       allowAsyncPostInitializing As Boolean)

            _metadataField = metadataField
            _metadataField2 = metadataField2
            _parentViewModel = parentViewModel
            _parent = parent
            _partControl = partControl
            _multiEditViewModel = multiEditViewModel
            ' Assigns the same value as the property initializer, now based on the metadata field
            ' that was just stored.
            IsHidden = Not IsVisibleByDefault
            _metadataDataClass = Nothing

            If _parentViewModel.Metadata IsNot Nothing Then
                Dim part = TryCast(_parentViewModel.Metadata, DataPart)

                If part IsNot Nothing AndAlso part.DataClasses IsNot Nothing Then
                    ' Fields of the UdcDischargeSelection and UdcAdmissionSelection data types get
                    ' no data class or lookup even when they name one.
                    If Not String.IsNullOrEmpty(_metadataField.DataClassFullName) AndAlso _metadataField.DataType <> Enumerations.DataTypeDataRecord.UdcDischargeSelection _
                    AndAlso _metadataField.DataType <> Enumerations.DataTypeDataRecord.UdcAdmissionSelection Then
                        ' The lookup uses the parent part's DataClasses, although the non-null
                        ' check above is on the view model's metadata part; both Field.DataClass
                        ' and the lookup receive the result.
                        _metadataDataClass = parent.DataClasses.TryGetItem(_metadataField.DataClassFullName)
                        _metadataField.DataClass = _metadataDataClass
                        _metadataDataClassLookup = New DataClassLookup(_partControl, _metadataDataClass)
                    End If
                End If
            End If

            ' Combo box entries come from one source only: the data reference when present,
            ' otherwise the indexed infos.
            If _metadataField.DataReference IsNot Nothing Then
                If _metadataField.DataReference.Name = "dtrDrucker" Then
                    ' Printer and paper-source references are filled by the parent's
                    ' PrintersAvailable helper rather than the presenter; the Boolean marks the
                    ' two first-page printer fields by name.
                    _parentViewModel.PrintersAvailable.SetPrinterEntries(_comboboxEntries, (_metadataField.Name = "BenutzerDruckerErsteSeite") Or (_metadataField.Name = "StandardDruckerErsteSeite"))
                ElseIf _metadataField.DataReference.Name = "dtrPapierschacht" Then
                    _parentViewModel.PrintersAvailable.SetPaperSourcesEntries(_comboboxEntries)
                Else
                    ' With a non-blank DataReferenceFilter no entries are loaded here.
                    If String.IsNullOrWhiteSpace(_metadataField.DataReferenceFilter) Then
                        ' Synchronous path: the presenter call blocks the constructor and its
                        ' result is copied into a new observable collection.
                        If allowAsyncPostInitializing = False Then
                            _comboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(_parentViewModel.Presenter.GetDataFromDataReference(_metadataField, parent.KeyValue, Nothing))
                        Else
                            ' InitializeDataReferenceAsync starts at once and runs synchronously
                            ' up to its first Await; the returned task is kept so callers can wait
                            ' for the entries.
                            AddAsyncPostInitializeTaskIfRequired(InitializeDataReferenceAsync())
                        End If
                    End If
                End If
            ElseIf _metadataField.DataTypeIndexedInfos IsNot Nothing AndAlso _metadataField.DataTypeIndexedInfos.Count > 0 Then
                ' If any indexed info value contains a semicolon, no entries are built and
                ' ComboboxEntries stays Nothing.
                If Not _metadataField.DataTypeIndexedInfos.Any(Function(x) x.Value IsNot Nothing AndAlso x.Value.Contains(";")) Then
                    _comboboxEntries = DataFieldComboboxHelper.GetIndexedInfos(_metadataField, _partControl.Host)
                End If
            End If

            ' Runs last so the commands exist before the view binds to them.
            InitCommands()
        End Sub


        Private _asyncPostInitializeTask As Task
        ''' <summary>
        ''' Stays Nothing unless the constructor chose the asynchronous data-reference path.
        ''' </summary>
        Public ReadOnly Property AsyncPostInitializeTask As Task Implements IAsyncInitializedViewModel.AsyncPostInitializeTask
            Get
                Return _asyncPostInitializeTask
            End Get
        End Property

        ''' <summary>
        ''' Writes the backing field directly, so, unlike RefreshComboBoxEntriesAsync, it does not
        ''' go through the property setter's SetValue call.
        ''' </summary>
        Private Async Function InitializeDataReferenceAsync() As Task
            _comboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(Await _parentViewModel.Presenter.GetDataFromDataReferenceAsync(_metadataField, _parent.KeyValue))
        End Function

        ''' <summary>
        ''' Replaces any task stored earlier instead of combining with it.
        ''' </summary>
        Protected Sub AddAsyncPostInitializeTaskIfRequired(task As Task)
            _asyncPostInitializeTask = Me.GetNewAsyncPostInitializeTaskIfRequired(task)
        End Sub

        Public ReadOnly Property ParentViewModel As PartViewModelBase
            Get
                Return _parentViewModel
            End Get
        End Property
        Public ReadOnly Property MultiEditViewModel As DataFieldMultiEditViewModel
            Get
                Return _multiEditViewModel
            End Get
        End Property
        ''' <summary>
        ''' A column without metadata counts as enabled.
        ''' </summary>
        Public ReadOnly Property IsEnabled() As Boolean
            Get
                Return _metadataField Is Nothing OrElse Not _metadataField.IsDisabled
            End Get
        End Property
        Public ReadOnly Property IsExtensible() As Boolean
            Get
                Return DataFieldComboboxHelper.IsFieldExtensible(_metadataField)
            End Get
        End Property
        Public ReadOnly Property Metadata() As MultiDataEditPartField
            Get
                Return _metadataField
            End Get
        End Property
        Public ReadOnly Property Metadata2() As MultiDataEditPartField
            Get
                Return _metadataField2
            End Get
        End Property
        Public ReadOnly Property Width() As Double
            Get
                Return _metadataField.WidthInPixels
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return _metadataField.Name
            End Get
        End Property
        Public ReadOnly Property Title() As String
            Get
                Return _metadataField.Title
            End Get
        End Property
        Public ReadOnly Property DataTypeSimple() As Enumerations.DataTypeSimple
            Get
                Return Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(_metadataField.DataType)
            End Get
        End Property
        Public ReadOnly Property IsMandatory() As Boolean
            Get
                Return _metadataField.IsMandatory
            End Get
        End Property
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return _metadataField.IsReadOnly
            End Get
        End Property
        Public ReadOnly Property IsTabStop() As Boolean
            Get
                Return _metadataField.IsTabStop
            End Get
        End Property
        Public ReadOnly Property IsMainField() As Boolean
            Get
                Return _metadataField.IsMainField
            End Get
        End Property
        Public ReadOnly Property MaxLength() As Integer
            Get
                ' CInt narrows the value; one outside the Integer range throws an
                ' OverflowException instead of wrapping.
                Return CInt(_metadataField.MaxLength)
            End Get
        End Property
        Public ReadOnly Property IsFormattedText() As Boolean
            Get
                ' Any positive FormattedTextEnum value counts as formatted text; IsFormattedAsHTML
                ' picks out Html alone.
                Return _metadataField.IsFormattedText > 0
            End Get
        End Property
        ''' <summary>
        ''' The getter writes to the metadata: a NumberOfLines below 1 is stored back as 1.
        ''' </summary>
        Public ReadOnly Property ColumnDefaultHeight() As Double
            Get
                If _metadataField.NumberOfLines < 1 Then
                    _metadataField.NumberOfLines = 1
                End If
                ' Thirty pixels per line, so 0 or -2 lines give 30 and 3 lines give 90.
                Return _metadataField.NumberOfLines * 30
            End Get
        End Property
        Public ReadOnly Property Label() As String
            Get
                Return Title
            End Get
        End Property

        ''' <summary>
        ''' Always the opposite of IsVisibleInColumnChooser.
        ''' </summary>
        Public Function IsForbidden() As Boolean
            Return _metadataField.Visibility = Enumerations.Visibility.Forbidden
        End Function

        Public Property IsHidden() As Boolean = Not IsVisibleByDefault
        Public ReadOnly Property IsVisibleByDefault() As Boolean
            Get
                If _metadataField Is Nothing Then
                    Return False 'Icon column
                End If
                ' Needs a positive Position and a visibility other than Forbidden; Position 0
                ' hides the column by default, but it still shows in the column chooser.
                Return (_metadataField.Position > 0) And Not _metadataField.Visibility = Enumerations.Visibility.Forbidden
            End Get
        End Property
        Public ReadOnly Property IsVisibleInColumnChooser() As Boolean
            Get
                Return Not _metadataField.Visibility = Enumerations.Visibility.Forbidden
            End Get
        End Property

        Public Property GridRow() As Integer
        ''' <summary>
        ''' Date and DateTime columns get the grid's date filter popup; all other types get the
        ''' checked list.
        ''' </summary>
        Public ReadOnly Property FilterPopupMode() As FilterPopupMode
            Get
                Dim popupMode As FilterPopupMode = DevExpress.Xpf.Grid.FilterPopupMode.CheckedList
                Select Case Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(_metadataField.DataType)
                    Case Enumerations.DataTypeSimple.Date, Enumerations.DataTypeSimple.DateTime
                        popupMode = DevExpress.Xpf.Grid.FilterPopupMode.Date
                End Select
                Return popupMode
            End Get
        End Property

        Public Property ComboboxEntries() As ObservableCollectionEx(Of DataFieldComboBoxEntry)
            Get
                Return _comboboxEntries
            End Get
            Set(value As ObservableCollectionEx(Of DataFieldComboBoxEntry))
                ' Goes through SetValue with the property name, unlike the direct field writes in
                ' the constructor and InitializeDataReferenceAsync.
                Me.SetValue(_comboboxEntries, value, "ComboboxEntries")
            End Set
        End Property

        Public ReadOnly Property DataReference() As DataReference
            Get
                Return _metadataField.DataReference
            End Get
        End Property

        Public ReadOnly Property DataTypeIndexedInfos() As DataTypeIndexedInfos
            Get
                ' An empty collection is returned as Nothing, so RefreshComboBoxEntriesAsync
                ' treats it the same as no indexed infos.
                If _metadataField.DataTypeIndexedInfos Is Nothing OrElse _metadataField.DataTypeIndexedInfos.Count = 0 Then
                    Return Nothing
                End If
                Return _metadataField.DataTypeIndexedInfos
            End Get
        End Property

        Public ReadOnly Property DataClass() As DataClass
            Get
                Return _metadataDataClass
            End Get
        End Property

        Public ReadOnly Property DataClassLookup() As DataClassLookup
            Get
                Return _metadataDataClassLookup
            End Get
        End Property

        ''' <summary>
        ''' A field named " Save " resolves to the shared path plus Bitmaps\UI\Save.png, loaded
        ''' through ImageCache; without an image name the result is Nothing.
        ''' </summary>
        Public ReadOnly Property FunctionButtonImageSource() As Object
            Get
                Dim filePath As String = ""
                If Not String.IsNullOrEmpty(_metadataField.FunctionImageName) Then
                    filePath = Path.Combine(ApplicationContextProvider.PathShared, BitmapFolder)
                    filePath = Path.Combine(filePath, _metadataField.FunctionImageName.Trim() & BitmapExtension)
                End If
                If String.IsNullOrEmpty(filePath) Then
                    Return Nothing
                End If
                Return ImageCache.GetImage(filePath)
            End Get
        End Property
        Public ReadOnly Property FunctionButtonFunctionName() As String
            Get
                Return _metadataField.FunctionName
            End Get
        End Property
        ''' <summary>
        ''' An empty tooltip is turned into Nothing, so no empty tooltip is shown.
        ''' </summary>
        Public ReadOnly Property FunctionButtonTooltipp() As String
            Get
                If String.IsNullOrEmpty(_metadataField.FunctionTooltipp) Then
                    Return Nothing
                End If
                Return _metadataField.FunctionTooltipp
            End Get
        End Property
        ''' <summary>
        ''' Looks the function up by name on the multi-edit view model and gives an empty string
        ''' when none is found.
        ''' </summary>
        Public ReadOnly Property FunctionButtonFunctionTitle() As String
            Get
                Dim function_ = _multiEditViewModel.GetFunction(_metadataField.FunctionName)
                If function_ Is Nothing Then
                    Return String.Empty
                End If
                Return function_.Title
            End Get
        End Property
        ''' <summary>
        ''' Each read creates a new command instance.
        ''' </summary>
        Public ReadOnly Property FunctionButtonCommand() As DelegateCommand
            Get
                Return New DelegateCommand(AddressOf OnFunctionButtonClick)
            End Get
        End Property

        Public ReadOnly Property FormattedTextType() As Enumerations.FormattedTextEnum
            Get
                Return _metadataField.IsFormattedText
            End Get
        End Property

        Public ReadOnly Property IsFormattedAsHTML() As Boolean
            Get
                Return _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.Html
            End Get
        End Property

        ''' <summary>
        ''' Mandatory fields reject null input; all others accept it.
        ''' </summary>
        Public ReadOnly Property AllowNullInput() As Boolean
            Get
                Return Not _metadataField.IsMandatory
            End Get
        End Property
        ''' <summary>
        ''' Mask and DisplayFormatString both come from the date-time mask for the field's data
        ''' type.
        ''' </summary>
        Public ReadOnly Property Mask() As String
            Get
                Return DisplayFormatString
            End Get
        End Property
        Public ReadOnly Property DisplayFormatString() As String
            Get
                Return PartHelper.GetDateTimeMask(_metadataField.DataType)
            End Get
        End Property
        Public ReadOnly Property OnEnterMacros() As Macros
            Get
                Return _metadataField.OnEnter
            End Get
        End Property

        ''' <summary>
        ''' SetDataClassExtendedKeyCommand is bound to a handler with an empty body.
        ''' </summary>
        Private Sub InitCommands()
            ContextDataClassCommand = New DelegateCommand(AddressOf OnContextDataClassCommand)
            SetDataClassExtendedKeyCommand = New DelegateCommand(AddressOf OnSetDataClassExtendedKeyCommand)
        End Sub

        ''' <summary>
        ''' Shows the search button only when the data class names a search part, the column is not
        ''' read-only and the field is not a key.
        ''' </summary>
        Public ReadOnly Property SearchVisibility As System.Windows.Visibility
            Get
                Dim visibility As System.Windows.Visibility = System.Windows.Visibility.Collapsed
                If _metadataDataClass IsNot Nothing Then
                    ' Counts as a key when the usage is Llkey and the name matches one of the
                    ' parent's three primary key field names; other Llkey fields keep the search
                    ' button.
                    Dim disabled As Boolean = _metadataField.Usage = Enumerations.FieldUsage.Llkey AndAlso
                        (_metadataField.Name = _parent.PrimaryKeyField1 OrElse _metadataField.Name = _parent.PrimaryKeyField2 OrElse _metadataField.Name = _parent.PrimaryKeyField3)
                    If Not String.IsNullOrEmpty(_metadataDataClass.DataSearchPartName) AndAlso Not disabled AndAlso Not IsReadOnly Then
                        visibility = System.Windows.Visibility.Visible
                    End If
                End If
                Return visibility
            End Get
        End Property

        Public Property ContextDataClassCommand() As ICommand
        Public Property SetDataClassExtendedKeyCommand() As ICommand

        ''' <summary>
        ''' Visible only when the data class has a function set holding at least one function.
        ''' </summary>
        Public ReadOnly Property ContextVisibility As System.Windows.Visibility
            Get
                Dim functuions As Boolean = False
                If _metadataDataClass IsNot Nothing Then
                    If _metadataDataClass.FunctionSet IsNot Nothing Then
                        If _metadataDataClass.FunctionSet.Functions.Count > 0 Then
                            functuions = True
                        End If
                    End If
                End If
                If Not functuions Then
                    Return System.Windows.Visibility.Collapsed
                End If
                Return System.Windows.Visibility.Visible
            End Get
        End Property

        Private Sub OnContextDataClassCommand(parameters As Object)
            ' The parameter must be a ButtonInfo; any other non-null type makes CType throw.
            Dim e = CType(parameters, ButtonInfo)
            If e.IsEnabled Then
                Dim dataFieldPrepopulated As DataClassViewModel = Nothing
                ' Without a data class, Nothing is passed as the prepopulated view model.
                If DataClass IsNot Nothing Then
                    dataFieldPrepopulated = CreateDataClassViewModelTemporary()
                End If
                ' The focused row is wrapped in a one-item list, and clicks come back through the
                ' ByRef-handled overload of OnContextMenuMenuClick.
                DataClassHelper.OnDataClassContextMenuDCCommand(_partControl, _metadataDataClass, New List(Of RowViewModel) From {_multiEditViewModel.FocusedRow}, dataFieldPrepopulated, AddressOf OnContextMenuMenuClick, e)
            End If
        End Sub

        Private Sub OnSetDataClassExtendedKeyCommand(parameters As Object)
        End Sub

        ''' <summary>
        ''' Forwards the click to this column's cell in the focused row, which runs the function by
        ''' name.
        ''' </summary>
        Private Sub OnFunctionButtonClick(sender As Object)
            ' VB string equality treats Nothing as equal to String.Empty, so a missing function
            ' name also exits.
            If _metadataField.FunctionName = String.Empty Then Exit Sub
            Dim _function = _multiEditViewModel.GetFunction(_metadataField.FunctionName)
            If _function Is Nothing Then Exit Sub
            If _multiEditViewModel.FocusedRow Is Nothing Then Exit Sub
            Dim dfvm = _multiEditViewModel.FocusedRow.DataFields(Me.Name)
            dfvm.FunctionButtonCommand.Execute(_function.Name)
        End Sub


        ''' <summary>
        ''' Matches the MenuItemClicked delegate wired in CreateDataClassViewModel; it marks the
        ''' click as handled, then calls the RoutedEventArgs overload with no event arguments.
        ''' </summary>
        Private Sub OnContextMenuMenuClick(sender As Object, ByRef handled As Boolean)
            handled = True
            OnContextMenuMenuClick(sender, CType(Nothing, RoutedEventArgs))
        End Sub
        Private Sub OnContextMenuMenuClick(sender As Object, e As RoutedEventArgs)
            If _multiEditViewModel Is Nothing Then
                Exit Sub
            End If
            Dim element = CType(sender, System.Windows.Controls.MenuItem)
            ' Only continues when DataClassHelper.ContextMenuClose accepts the menu item; the
            ' chosen function is read from the item's Tag.
            If DataClassHelper.ContextMenuClose(element) Then
                Dim fce As New EventArgs(Of [Function])(TryCast(element.Tag, [Function]))
                If fce.Value IsNot Nothing Then
                    ' Usage counter key, for example "ControlCenter: Set1: Print" for function
                    ' Print in function set Set1.
                    _parentViewModel.Presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {fce.Value.FunctionSetKeyValue}: {fce.Value.Name}")
                End If
                Dim DataClassVM = CreateDataClassViewModelTemporary()
                ' When no view model is available and a row is focused, the click goes to this
                ' column's own cell in the focused row.
                If DataClassVM Is Nothing AndAlso _multiEditViewModel.FocusedRow IsNot Nothing Then
                    Dim dfvm = _multiEditViewModel.FocusedRow.DataFields(Me.Name)
                    _multiEditViewModel.OnMenuItemClicked(dfvm, fce)
                Else
                    ' GenerateNewKey either creates a new row or rewrites the key of the focused
                    ' row.
                    If fce.Value IsNot Nothing AndAlso fce.Value.Name = "GenerateNewKey" Then
                        ' Exactly one selected item that is Nothing creates a new row, preset with
                        ' FunctionCallParameter1 for Field1 when that parameter is not empty.
                        If ContextMenuManager.SelectedItems.Count = 1 AndAlso ContextMenuManager.SelectedItems(0) Is Nothing Then
                            If fce.Value.FunctionCallParameter1 <> String.Empty Then
                                _multiEditViewModel.CreateRowWithDefaultDataClassKeyValues(DataClassVM.Field1.Name, fce.Value.FunctionCallParameter1, Nothing, Nothing)
                            Else
                                _multiEditViewModel.CreateRowWithDefaultDataClassKeyValues(Nothing, Nothing, Nothing, Nothing)
                            End If
                        Else
                            If _multiEditViewModel.FocusedRow Is Nothing Then Exit Sub
                            Dim enable As Boolean = DataClassVM.Field1.IsAutocompletePossible
                            ' Autocomplete on the row's key cell is switched off during the
                            ' assignment, then set to the value the temporary view model's Field1
                            ' reported.
                            _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).IsAutocompletePossible = False
                            Dim keyOld As String = _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).ValueInvariant
                            If fce.Value.FunctionCallParameter1 <> String.Empty Then
                                _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).ValueInvariant =
                                fce.Value.FunctionCallParameter1
                            Else
                                _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).ValueInvariant = DataClassVM.GetNewEntryPreset(True)
                            End If
                            _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).IsAutocompletePossible = enable
                            ' The old key read before the change is removed from the data class
                            ' cache.
                            DataClassVM.DoDataDeleteFromCache(keyOld)
                        End If
                    Else
                        ' For any other function, the focused row's key values are copied into the
                        ' temporary view model before the click is forwarded.
                        If _multiEditViewModel.FocusedRow Is Nothing Then Exit Sub
                        ' IsDialogRefresh is raised only around each assignment and lowered
                        ' straight after.
                        DataClassVM.Field1.IsDialogRefresh = True
                        DataClassVM.Field1.ValueInvariant = _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field1.Name).ValueInvariant
                        DataClassVM.Field1.IsDialogRefresh = False
                        If DataClassVM.Field2 IsNot Nothing Then
                            DataClassVM.Field2.IsDialogRefresh = True
                            DataClassVM.Field2.ValueInvariant = _multiEditViewModel.FocusedRow.DataFields(DataClassVM.Field2.Name).ValueInvariant
                            DataClassVM.Field2.IsDialogRefresh = False
                        End If
                        _multiEditViewModel.OnMenuItemClicked(DataClassVM, fce)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds the view model without auto default values and adds it to a new local
        ''' DialogDataFields; only the view model is returned.
        ''' </summary>
        Public Function CreateDataClassViewModelTemporary() As DataClassViewModel
            Dim DataClassVM = CreateDataClassViewModel(False)
            Dim DataFields As New DialogDataFields
            DataFields.Add(DataClassVM)
            Return DataClassVM
        End Function

        ''' <summary>
        ''' Uses the given fields and their own DataClass, passes True for auto default values,
        ''' passes no parent part and wires no event handlers.
        ''' </summary>
        Public Function CreateDataClassViewModelTemporary(metadataField1 As MultiDataEditPartField, metadataField2 As MultiDataEditPartField) As DataClassViewModel
            Dim dfvm As New DataClassViewModel(_partControl, metadataField1, metadataField2, New DataClassLookup(_partControl, metadataField1.DataClass), _parentViewModel, True)
            Return dfvm
        End Function

        ''' <summary>
        ''' Every call builds a new lookup from the resolved data class instead of reusing
        ''' DataClassLookup.
        ''' </summary>
        Public Function CreateDataClassViewModel(generateAutoDefaultValues As Boolean) As DataClassViewModel
            Dim dfvm As New DataClassViewModel(_partControl, _metadataField, _metadataField2, New DataClassLookup(_partControl, _metadataDataClass), _parentViewModel, generateAutoDefaultValues, _parent)
            ' The view model holds this column through the handler, so its menu clicks return to
            ' OnContextMenuMenuClick.
            AddHandler dfvm.MenuItemClicked, AddressOf OnContextMenuMenuClick
            Dim partControl = TryCast(_partControl, PartControlBase)
            If partControl IsNot Nothing Then
                ' The search dialog event is wired only when the part control is a
                ' PartControlBase.
                AddHandler dfvm.ShowSearchDialog, AddressOf partControl.ShowSearchDialog
            End If
            Return dfvm
        End Function

        ''' <summary>
        ''' Reloads entries without the constructor's data-reference filter check and indexed-info
        ''' semicolon check; with neither source, ComboboxEntries keeps its current value.
        ''' </summary>
        Public Async Function RefreshComboBoxEntriesAsync() As Task
            If DataReference IsNot Nothing Then
                Dim entries = Await _parentViewModel.Presenter.GetDataFromDataReferenceAsync(_metadataField, _parent.KeyValue)
                ' Assigning through the property sends the new collection through SetValue instead
                ' of updating the old one in place.
                Me.ComboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(entries)
            ElseIf DataTypeIndexedInfos IsNot Nothing Then
                Me.ComboboxEntries = DataFieldComboboxHelper.GetIndexedInfos(_metadataField, _partControl.Host)
            End If
        End Function

    End Class

End Namespace
