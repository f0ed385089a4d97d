Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' View model of a table field of a data edit dialog (a sub part, e.g. document positions):
    ''' one RowViewModel per record of the child set that the dialog's model holds under the
    ''' field's name, the columns of the default template, the selection and focus of the grid,
    ''' the sub part's functions, clipboard copy/paste of whole rows and the grid layout (ConfigXML).
    ''' The grid control (DataFieldMultiEdit) follows it through the events below.
    ''' </summary>
    Friend Class DataFieldMultiEditViewModel
        Inherits DataFieldViewModel

#Region "Delegates and events"

        Public Delegate Sub DataFieldToViewEventHandler(sender As Object, e As DataFieldToViewEventArgs)
        Public Delegate Sub DataUpdateHandler()
        Public Delegate Sub ScrollGridHandler(index As Integer, scrollposition As MdeScrollPosition)
        Public Delegate Sub FocusToGridHandler(focusedListIndex As Integer, focusedColumnName As String, isManuallySet As Boolean)
        Public Delegate Sub FocusFromGridHandler(ByRef focusedListIndex As Integer, ByRef focusedColumnName As String, ByRef rowVm As RowViewModel)
        Public Delegate Sub FocusToCellHandler(rowVm As RowViewModel, columnName As String)
        Public Delegate Sub GetRowHandleByListIndexHandler(listIndex As Integer, ByRef rowHandle As Integer, ByRef found As Boolean)
        Public Delegate Sub SetEnableButtonBarHandler(enable As Boolean)
        Public Delegate Sub ConfigModeHandler()
        Public Delegate Sub GetVisibleOrderedColumnsHandler(fields As List(Of String))

        Public Event DataFieldToViewEvent As DataFieldToViewEventHandler
        Public Event DataUpdateBegin As DataUpdateHandler
        Public Event DataUpdateEnd As DataUpdateHandler
        Public Event ScrollGrid As ScrollGridHandler
        Public Event FocusToGrid As FocusToGridHandler
        Public Event FocusFromGrid As FocusFromGridHandler
        Public Event FocusToCell As FocusToCellHandler
        Public Event GetRowHandleByListIndex As GetRowHandleByListIndexHandler
        Public Event DataChanged As EventHandler
        Public Event SetEnableButtonBar As SetEnableButtonBarHandler
        Public Event ConfigModeStartEvent As ConfigModeHandler
        Public Event ConfigModeEndEvent As ConfigModeHandler
        Public Event SaveConfigEvent As ConfigModeHandler
        Public Event GetVisibleOrderedColumnsFromView As GetVisibleOrderedColumnsHandler

#End Region

#Region "Fields"

        Private Const StandardTemplateName As String = "Standard"

        Private ReadOnly _partControl As PartControlBase
        Private ReadOnly _metadataField As DataEditPartField
        Private ReadOnly _part As MultiDataEditPart
        Private ReadOnly _columns As New Dictionary(Of String, ColumnViewModel)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _items As New ObservableCollection(Of RowViewModel)
        Private ReadOnly _selectedItems As New ObservableCollection(Of RowViewModel)
        Private ReadOnly _bands As New ObservableCollection(Of BandItem)
        Private ReadOnly _detailDataFieldControls As New Dictionary(Of String, IDataFieldControlCommon)
        Private _rows As DataContainerSet
        Private _focusedRow As RowViewModel
        Private _isConfigMode As Boolean
        Private _buttonShortcutTriggeredCommand As ICommand

#End Region

#Region "Constructor"

        Public Sub New(partControl As PartControlBase, metadataField As DataEditPartField, parentViewModel As PartViewModelBase)
            MyBase.New(metadataField)
            _partControl = partControl
            _metadataField = metadataField
            _part = metadataField.SubPart
            Me.ParentViewModel = parentViewModel
            FocusedListIndex = -1
            FocusedColumnName = String.Empty

            ' One column per field of the default template, in one band; the first band starts
            ' frozen to the left.
            Dim band As New BandItem() With {.BandName = "Band0", .BandHeader = String.Empty}
            If DefaultTemplate IsNot Nothing AndAlso DefaultTemplate.Fields IsNot Nothing Then
                For Each field As MultiDataEditPartField In DefaultTemplate.Fields
                    If _columns.ContainsKey(field.Name) Then Continue For
                    Dim column As New ColumnViewModel(partControl, field, Nothing, _part, parentViewModel, Me, True)
                    _columns.Add(field.Name, column)
                    band.Columns.Add(column)
                    MetadataColumnTotalWidth += field.Width
                Next
            End If
            _bands.Add(band)

            Dim dialog = TryCast(parentViewModel, DataEditPartViewModel)
            If dialog IsNot Nothing Then
                AddHandler dialog.ConfigModeStartEvent, AddressOf OnDialogConfigModeStart
                AddHandler dialog.ConfigModeEndEvent, AddressOf EndConfig
            End If
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Part As MultiDataEditPart
            Get
                Return _part
            End Get
        End Property

        Public ReadOnly Property Host As IHost
            Get
                Return _partControl.Host
            End Get
        End Property

        ''' <summary>
        ''' The template whose selector value is empty or whose name is "Standard", else the first.
        ''' </summary>
        Public ReadOnly Property DefaultTemplate As MultiDataEditPartTemplate
            Get
                If _part Is Nothing OrElse _part.Templates Is Nothing Then Return Nothing
                Return If(_part.Templates.FirstOrDefault(Function(t) String.Equals(t.Name, StandardTemplateName, StringComparison.OrdinalIgnoreCase)),
                          If(_part.Templates.FirstOrDefault(Function(t) String.IsNullOrEmpty(t.TemplateSelectorValue)), _part.Templates.FirstOrDefault()))
            End Get
        End Property

        Public ReadOnly Property Items As ObservableCollection(Of RowViewModel)
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property SelectedItems As ObservableCollection(Of RowViewModel)
            Get
                Return _selectedItems
            End Get
        End Property

        Public ReadOnly Property Bands As ObservableCollection(Of BandItem)
            Get
                Return _bands
            End Get
        End Property

        Public ReadOnly Property DetailDataFieldControls As Dictionary(Of String, IDataFieldControlCommon)
            Get
                Return _detailDataFieldControls
            End Get
        End Property

        Public Property FocusedRow As RowViewModel
            Get
                Return _focusedRow
            End Get
            Set(value As RowViewModel)
                SetValue(_focusedRow, value, "FocusedRow")
            End Set
        End Property

        Public Property FocusedListIndex As Integer
        Public Property FocusedColumnName As String
        Public Property IsNewRowSelected As Boolean
        Public Property DoneFirstFocus As Boolean
        Public Property ZeroBandWasLeftFixed As Boolean
        Public Property MetadataColumnTotalWidth As Double
        Public Property IsLoading As Boolean

        ''' <summary>
        ''' The grid layout the control saved last (DevExpress layout XML).
        ''' </summary>
        Public Property ConfigXML As String

        Public ReadOnly Property IsConfigMode As Boolean
            Get
                Return _isConfigMode
            End Get
        End Property

        Public Overrides ReadOnly Property HasNewRow As Boolean
            Get
                Return _items.Any(Function(r) r.Model IsNot Nothing AndAlso r.Model.State = DataContainerState.New)
            End Get
        End Property

        Public ReadOnly Property CanInsertRow As Boolean
            Get
                Return IsEnabled AndAlso Not IsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Pasting and cutting change the table only when the sub part allows more than copying.
        ''' </summary>
        Public ReadOnly Property CanClipboardChangeData As Boolean
            Get
                Return _part IsNot Nothing AndAlso _part.ClipboardFunctionality <> Enumerations.ClipboardFunctionalityTableEnum.CopyOnly
            End Get
        End Property

        Public ReadOnly Property CanClipboardDeleteData As Boolean
            Get
                Return CanClipboardChangeData AndAlso IsEnabled AndAlso Not IsReadOnly
            End Get
        End Property

        Public ReadOnly Property ButtonShortcutTriggeredCommand As ICommand
            Get
                If _buttonShortcutTriggeredCommand Is Nothing Then
                    _buttonShortcutTriggeredCommand = New DelegateCommand(AddressOf OnButtonShortcutTriggered)
                End If
                Return _buttonShortcutTriggeredCommand
            End Get
        End Property

#End Region

#Region "Data"

        Public Overrides Sub LoadData(data As DataContainer)
            LoadRows(data, False)
        End Sub

        Public Overrides Sub LoadNewData(data As DataContainer)
            LoadRows(data, True)
        End Sub

        Public Overrides Sub ReLoadData(data As DataContainer, computeIsDirtyAutomatically As Boolean)
            LoadRows(data, False)
        End Sub

        Public Overrides Sub ResetData()
            LoadRows(Nothing, False)
        End Sub

        ''' <summary>
        ''' The records of the table are the child set that the dialog's model holds under the
        ''' field's name; each gets a row view model with the template its selector value names.
        ''' </summary>
        Private Sub LoadRows(data As DataContainer, isNewData As Boolean)
            RaiseEvent DataUpdateBegin()
            Try
                IsLoading = True
                _selectedItems.Clear()
                _items.Clear()
                FocusedRow = Nothing
                _rows = If(data Is Nothing, Nothing, TryCast(data.GetChild(Name), DataContainerSet))
                If _rows IsNot Nothing Then
                    For Each record As DataContainer In _rows
                        _items.Add(CreateRow(record, isNewData))
                    Next
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            Finally
                IsLoading = False
                RaiseEvent DataUpdateEnd()
            End Try
            RaiseEvent DataChanged(Me, EventArgs.Empty)
        End Sub

        Private Function CreateRow(record As DataContainer, isNewData As Boolean) As RowViewModel
            Return New RowViewModel(_columns, _partControl, record, ParentViewModel, Me, _part, GetTemplate(record), _metadataField, isNewData)
        End Function

        Private Function GetTemplate(record As DataContainer) As MultiDataEditPartTemplate
            If _part IsNot Nothing AndAlso Not String.IsNullOrEmpty(_part.TemplateSelectorField) AndAlso _part.Templates IsNot Nothing Then
                Dim selector = Convert.ToString(record(_part.TemplateSelectorField), Globalization.CultureInfo.InvariantCulture)
                Dim template = _part.Templates.FirstOrDefault(Function(t) Not String.IsNullOrEmpty(t.TemplateSelectorValue) AndAlso t.TemplateSelectorValue = selector)
                If template IsNot Nothing Then Return template
            End If
            Return DefaultTemplate
        End Function

        ''' <summary>
        ''' Writes the rows back as the child set of the dialog's model (all of them, or only when
        ''' one changed).
        ''' </summary>
        Public Overrides Sub BuildModel(data As DataContainer, isDirtyOnly As Boolean, ByRef found As Boolean)
            found = False
            If data Is Nothing Then Return
            Dim rows As New DataContainerSet()
            For Each row In _items
                If row.Model Is Nothing Then Continue For
                row.DataFields.BuildNewModel(row.Model)
                rows.Add(row.Model)
            Next
            If isDirtyOnly AndAlso Not _items.Any(Function(r) r.Model IsNot Nothing AndAlso (r.Model.IsChanged OrElse r.Model.State <> DataContainerState.Existing)) Then Return
            data.SetChild(Name, rows)
            found = True
        End Sub

        ''' <summary>
        ''' Adds a new record at the end (or before listIndex) and focuses it; a data class key
        ''' column may get a preset key.
        ''' </summary>
        Public Function CreateRowWithDefaultDataClassKeyValues(fieldName As String, keyValue As String, listIndex As Integer?, columnToFocus As String) As RowViewModel
            Dim record As New DataContainer() With {.State = DataContainerState.New}
            If Not String.IsNullOrEmpty(fieldName) Then record(fieldName) = keyValue
            Dim row = CreateRow(record, True)
            Dim index = If(listIndex.HasValue AndAlso listIndex.Value >= 0 AndAlso listIndex.Value <= _items.Count, listIndex.Value, _items.Count)
            _items.Insert(index, row)
            FocusedRow = row
            RaiseEvent FocusToGrid(index, If(columnToFocus, FocusedColumnName), False)
            RaiseEvent DataChanged(Me, EventArgs.Empty)
            Return row
        End Function

        ''' <summary>
        ''' Removes the record at a list index; a record that came from the server stays in the
        ''' model as Deleted, a new one disappears.
        ''' </summary>
        Public Sub DeleteRecord(listIndex As Integer, isCutOperation As Boolean)
            If listIndex < 0 OrElse listIndex >= _items.Count Then Return
            Dim row = _items(listIndex)
            If row.Model IsNot Nothing AndAlso row.Model.State <> DataContainerState.New Then
                row.Model.State = DataContainerState.Deleted
                If _rows IsNot Nothing AndAlso Not _rows.Contains(row.Model) Then _rows.Add(row.Model)
            ElseIf _rows IsNot Nothing AndAlso row.Model IsNot Nothing Then
                _rows.Remove(row.Model)
            End If
            _selectedItems.Remove(row)
            _items.RemoveAt(listIndex)
            If ReferenceEquals(FocusedRow, row) Then FocusedRow = Nothing
            RaiseEvent DataChanged(Me, EventArgs.Empty)
        End Sub

        Public Function GetRowVmByUuid(uuid As String) As RowViewModel
            Return _items.FirstOrDefault(Function(r) r.UuidValue = uuid)
        End Function

        Public Function GetCellDataField(row As RowViewModel, columnName As String) As DataFieldViewModel
            If row Is Nothing OrElse row.DataFields Is Nothing Then Return Nothing
            Dim field As DataFieldViewModel = Nothing
            row.DataFields.TryGetValue(columnName, field)
            Return field
        End Function

        ''' <summary>
        ''' A cell edit was committed: the dialog is told that the table changed.
        ''' </summary>
        Public Sub TableUpdateSourceValue(row As RowViewModel)
            If row Is Nothing Then Return
            RaiseEvent DataChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub CurrentItemChanged(oldRow As RowViewModel, newRow As RowViewModel)
            FocusedRow = newRow
            FocusedListIndex = If(newRow Is Nothing, -1, _items.IndexOf(newRow))
        End Sub

        Public Sub SetFocusToCell(row As RowViewModel, columnName As String)
            FocusedRow = row
            FocusedColumnName = columnName
            RaiseEvent FocusToCell(row, columnName)
        End Sub

        Public Sub GetVisibleOrderedColumns(fields As List(Of String))
            RaiseEvent GetVisibleOrderedColumnsFromView(fields)
        End Sub

        ''' <summary>
        ''' Rows chosen in a search dialog with multi select become new records, one per chosen
        ''' row, with the key values (Field1, Field2) the dialog returned.
        ''' </summary>
        Public Sub OnSearchDialogMultiSelectCallback(args As ShowSearchDialogEventArgs)
            If args Is Nothing OrElse args.MultiSelectValues Is Nothing Then Return
            For Each values In args.MultiSelectValues
                Dim row = CreateRowWithDefaultDataClassKeyValues(values.Field1Name, values.Field1Value, Nothing, Nothing)
                If Not String.IsNullOrEmpty(values.Field2Name) Then
                    Dim field2 = GetCellDataField(row, values.Field2Name)
                    If field2 IsNot Nothing Then field2.ValueInvariant = values.Field2Value
                End If
            Next
        End Sub

        ''' <summary>
        ''' Table fields shown in a detail group are laid out again when the group opens or closes.
        ''' </summary>
        Public Sub NotifyDetailGroupExpandedChanged(pageName As String, expanded As Boolean)
            RaiseEvent DataFieldToViewEvent(Me, New DataFieldToViewEventArgs(DataFieldToViewEnum.UpdateSourceValue))
        End Sub

#End Region

#Region "Functions"

        Public Function GetFunction(functionName As String) As [Function]
            If _part Is Nothing OrElse _part.FunctionSet Is Nothing OrElse _part.FunctionSet.Functions Is Nothing Then Return Nothing
            Return _part.FunctionSet.Functions.TryGetItem(functionName)
        End Function

        Public Function GetKeyFields() As List(Of String)
            Return _columns.Keys.ToList()
        End Function

        ''' <summary>
        ''' A function runs here when the sub part holds it, or through the dialog when its
        ''' activation is defined by the parent ("$Parent...").
        ''' </summary>
        Public Function IsFunctionExecutable(func As [Function]) As Boolean
            If func Is Nothing Then Return False
            If GetFunction(func.Name) IsNot Nothing Then Return True
            Return func.ActivationDefinedByFunction IsNot Nothing AndAlso func.ActivationDefinedByFunction.StartsWith("$Parent", StringComparison.Ordinal)
        End Function

        Public Function ExecuteFunction(sender As Object, functionName As String, parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            cancelMessage = String.Empty
            returnException = Nothing
            Dim func = GetFunction(functionName)
            If func Is Nothing Then
                cancelMessage = String.Format(Globalization.CultureInfo.CurrentCulture, "Die Funktion '{0}' wurde nicht gefunden.", functionName)
                Return False
            End If
            Return ExecuteFunction(sender, func, parameters, isUserCalled, cancelMessage, returnException)
        End Function

        ''' <summary>
        ''' The dialog's view model runs the function, with this table as the sender, so the
        ''' function sees the selected rows.
        ''' </summary>
        Public Function ExecuteFunction(sender As Object, func As [Function], parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            cancelMessage = String.Empty
            returnException = Nothing
            If func Is Nothing OrElse ParentViewModel Is Nothing Then Return False
            Try
                Return ParentViewModel.ExecuteFunction(If(sender, Me), func, parameters, isUserCalled, cancelMessage, returnException)
            Catch ex As Exception
                returnException = ex
                Return False
            End Try
        End Function

        Public Sub GetMenu(functionName As String, ByRef menuFunctions As FunctionSet)
            Dim func = GetFunction(functionName)
            If func Is Nothing OrElse _part.FunctionSet Is Nothing Then Return
            menuFunctions = New FunctionSet() With {.Functions = New Functions()}
            For Each subFunction In _part.FunctionSet.Functions.Where(Function(f) f.Parent = func.Name)
                menuFunctions.Functions.Add(subFunction)
            Next
        End Sub

        ''' <summary>
        ''' A data class function chosen in a cell's context menu runs through the dialog, with
        ''' the cell's field as the sender.
        ''' </summary>
        Public Sub OnMenuItemClicked(field As Object, e As EventArgs(Of [Function]))
            If e Is Nothing OrElse e.Value Is Nothing Then Return
            Dim cancelMessage As String = Nothing
            Dim ex As Exception = Nothing
            If Not ExecuteFunction(field, e.Value, Nothing, True, cancelMessage, ex) Then AddFailure(cancelMessage, ex)
        End Sub

        Private Sub OnButtonShortcutTriggered(parameter As Object)
            Dim functionName = TryCast(parameter, String)
            If String.IsNullOrEmpty(functionName) Then Return
            Dim cancelMessage As String = Nothing
            Dim ex As Exception = Nothing
            If Not ExecuteFunction(Nothing, functionName, Nothing, True, cancelMessage, ex) Then AddFailure(cancelMessage, ex)
        End Sub

        ''' <summary>
        ''' Messages of the table go to the message list of the dialog.
        ''' </summary>
        Public Sub AddFailure(message As String, ex As Exception)
            If ex IsNot Nothing AndAlso ParentViewModel IsNot Nothing Then ParentViewModel.ShowException(ex)
            If ex Is Nothing AndAlso Not String.IsNullOrEmpty(message) Then AddFailure(DataActionResultMessageSeverity.Error, message, String.Empty, String.Empty)
        End Sub

        Public Sub AddFailure(severity As DataActionResultMessageSeverity, message As String, fieldnameRef As String, detailText As String)
            Dim dialog = TryCast(ParentViewModel, DataEditPartViewModel)
            If dialog IsNot Nothing Then dialog.AddFailure(severity, message, fieldnameRef, detailText)
        End Sub

#End Region

#Region "Clipboard"

        Private Function CreateClipboardNativeData() As ClipboardNativeData
            Return New ClipboardNativeData(If(_part Is Nothing, String.Empty, _part.KeyValue), Name)
        End Function

        ''' <summary>
        ''' Puts the rows on the clipboard as text, XML spreadsheet and HTML for other programs,
        ''' and as their records for pasting into a table of the same sub part.
        ''' </summary>
        Public Sub ClipboardCopyRows(listIndexes As List(Of Integer), clipText As String, clipXml As String, clipHtml As String)
            Dim native = CreateClipboardNativeData()
            For Each index In listIndexes.Where(Function(i) i >= 0 AndAlso i < _items.Count)
                If _items(index).Model IsNot Nothing Then native.AddDataContainer(_items(index).Model)
            Next
            Dim dataObject As New DataObject()
            dataObject.SetData(DataFormats.UnicodeText, clipText)
            dataObject.SetData("XML Spreadsheet", New MemoryStream(Encoding.UTF8.GetBytes(clipXml)))
            dataObject.SetData(DataFormats.Html, clipHtml)
            dataObject.SetData(native.Name, native)
            Clipboard.SetDataObject(dataObject, True)
        End Sub

        Public Function ClipboardDataExistLocal() As Boolean
            Return Clipboard.ContainsData(CreateClipboardNativeData().Name)
        End Function

        ''' <summary>
        ''' Pastes the copied records as new rows from listIndexStart on (at the end for -1).
        ''' </summary>
        Public Sub ClipboardPasteRows(listIndexStart As Integer)
            Dim native = TryCast(Clipboard.GetData(CreateClipboardNativeData().Name), ClipboardNativeData)
            If native Is Nothing Then Return
            Dim index = If(listIndexStart < 0, _items.Count, listIndexStart)
            For Each record In native.GetDataContainers()
                Dim copy As New DataContainer() With {.State = DataContainerState.New}
                For Each column In _columns.Keys
                    copy(column) = record(column)
                Next
                _items.Insert(Math.Min(index, _items.Count), CreateRow(copy, True))
                index += 1
            Next
            RaiseEvent DataChanged(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Configuration"

        ''' <summary>
        ''' The table follows the configuration mode of its dialog.
        ''' </summary>
        Private Sub OnDialogConfigModeStart()
            _isConfigMode = True
            RaiseEvent ConfigModeStartEvent()
        End Sub

        Public Sub EndConfig()
            _isConfigMode = False
            RaiseEvent ConfigModeEndEvent()
        End Sub

        ''' <summary>
        ''' Asks the grid to write its layout into ConfigXML.
        ''' </summary>
        Public Sub SaveConfig()
            RaiseEvent SaveConfigEvent()
        End Sub

#End Region

    End Class

End Namespace
