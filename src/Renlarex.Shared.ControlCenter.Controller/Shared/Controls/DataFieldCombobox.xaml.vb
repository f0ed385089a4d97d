' Code-behind for a DevExpress ComboBoxEdit data field, plus a helper that builds combo entries
' from field metadata. The ViewModel setter stores a DataFieldComboboxViewModel in DataContext and
' subscribes to its DataFieldToViewEvent and to its Entries' CollectionChanged. When the popup
' opens, the view model either refreshes its entries or the static list is filtered against values
' returned by a data-reference service. The service parameters are gathered from sibling fields or
' from the selected row of a multi-edit field. Extensible combos turn typed text into new entries,
' and placeholder values are restored after entry changes while the caret position is kept.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Utils
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace [Shared].Controls

  Partial Friend Class DataFieldCombobox
    Implements IDataFieldControlCommon


    ''' <summary>
    ''' Captured from the box's ItemsSource the first time a popup filters it. Later popups filter
    ''' this full list again, so entries dropped by an earlier filter can come back.
    ''' </summary>
    Private _staticEntries As ObservableCollection(Of DataFieldComboBoxEntry) = Nothing
    ''' <summary>
    ''' Carries PlatzhalterValue from OnEditValueChanged to its deferred callback, which clears it
    ''' after restoring the caret.
    ''' </summary>
    Private _previousPlatzhalterValue As String = String.Empty
    ''' <summary>
    ''' Last caret index above zero seen in OnEditValueChanging; it stays -1 until one is seen.
    ''' </summary>
    Private _previousCaretIndex As Integer = -1

    Public Sub SetViewModel(vm As DataFieldViewModel, registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel

      SetViewModel(vm)

    End Sub

    Public Sub SetViewModel(vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel

      ' Unlike the check box setter, the combobox setter does not check the new value for Nothing,
      ' so callers are expected to pass a DataFieldComboboxViewModel.
      ViewModel = TryCast(vm, DataFieldComboboxViewModel)
    End Sub

    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel

      Return ViewModel
    End Function

    Public Sub New()
      ' This call is required by the designer.
      InitializeComponent()

    End Sub

    ''' <summary>
    ''' DirectCast makes the getter throw if DataContext holds a different type; an empty
    ''' DataContext gives Nothing.
    ''' </summary>
    Public Property ViewModel() As DataFieldComboboxViewModel
      Get
        Return DirectCast(DataContext, DataFieldComboboxViewModel)
      End Get
      Set(value As DataFieldComboboxViewModel)
        Dim oldValue As DataFieldComboboxViewModel = TryCast(DataContext, DataFieldComboboxViewModel)
        If oldValue IsNot Nothing Then
          RemoveHandler oldValue.DataFieldToViewEvent, AddressOf OnDataFieldToView
          ' Entries must really be an ObservableCollection of entries, or this cast and the ones
          ' below throw.
          RemoveHandler CType(oldValue.Entries, ObservableCollection(Of DataFieldComboBoxEntry)).CollectionChanged, AddressOf OnEntriesCollectionChanged
        End If
        DataContext = value
        ' Removing before adding keeps exactly one subscription when the same view model is set
        ' again.
        RemoveHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
        AddHandler value.DataFieldToViewEvent, AddressOf OnDataFieldToView
        RemoveHandler CType(value.Entries, ObservableCollection(Of DataFieldComboBoxEntry)).CollectionChanged, AddressOf OnEntriesCollectionChanged
        AddHandler CType(value.Entries, ObservableCollection(Of DataFieldComboBoxEntry)).CollectionChanged, AddressOf OnEntriesCollectionChanged
      End Set
    End Property

    Private Sub OnEntriesCollectionChanged(sender As Object, e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
      ' bei platzhaltern wieder wert setzen, der in queries in collection ging
      If ViewModel.PlatzhalterValue <> String.Empty Then
        ' The assignment is deferred so it runs after the current collection change has been fully
        ' processed and the new items are in place.
        Me.Dispatcher.BeginInvoke(
           Sub()
             ViewModel.Value = ViewModel.PlatzhalterValue
           End Sub)
      End If

    End Sub

    Private Sub OnDataFieldToView(ByVal sender As Object, ByVal e As DataFieldToViewEventArgs)
      Select Case e.Type
        Case DataFieldToViewEnum.SetKeyboardFocus
          OnSetKeyboardFocus(sender, e.Cancel)
        Case DataFieldToViewEnum.UpdateSourceValue
          OnUpdateSourceValue(sender, New EventArgs)
        Case DataFieldToViewEnum.UncommittedValue
          OnUncommittedValue(sender, e.Value)
      End Select

      e.Handled = True
    End Sub

    Private Sub OnSetKeyboardFocus(ByVal sender As Object, ByRef cancel As Boolean)
      Me.Dispatcher.BeginInvoke(Sub()
                                  UIHelper.SetFocusToPART_Editor(Me)
                                End Sub,
                                System.Windows.Threading.DispatcherPriority.Input)

      cancel = False
    End Sub

    ''' <summary>
    ''' The combobox ignores UpdateSourceValue requests; OnDataFieldToView still marks them as
    ''' handled.
    ''' </summary>
    Private Sub OnUpdateSourceValue(ByVal sender As Object, e As EventArgs)

    End Sub

    Private Sub OnUncommittedValue(sender As Object, ByRef value As String)
      value = ViewModel.Value
    End Sub


    Private Sub DataFieldCombobox_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
      If ViewModel IsNot Nothing Then
        If ViewModel.HasFirstFocus AndAlso Not ViewModel.DoneFirstFocus Then
          OnSetKeyboardFocus(Me, False)

          ViewModel.DoneFirstFocus = True ' Nur anfänglichen Fokus setzen!!! Der weitere Fokus wird von der Listenlogik gesteuert!
        End If

      End If

      If ViewModel IsNot Nothing Then
        If ViewModel.IsExtensible Then
          'Das Combobox ValidateOnTextInput Property auf True setzen: So wird bei neuer, nicht existierender Eingabe in Combobox anstelle die Fehlermeldung "the text is not valid" angezeigt, zwingend immer ProcessNewValue aufgerufen:
          Dim combo As ComboBoxEdit = UIHelper.FindVisualChildByName(Of ComboBoxEdit)(Me, "PART_Editor")
          If combo IsNot Nothing Then
            combo.ValidateOnTextInput = True
          End If
        End If
      End If

    End Sub

    'EIM-17270
    Public Sub ComboboxEdit_CustomDisplayText(ByVal sender As Object, e As DevExpress.Xpf.Editors.CustomDisplayTextEventArgs)

      ' Maps an edit value, which is an entry key, to that entry's display text.
      Dim value As Object = e.EditValue

      ' zusätzlich zu EIM-14234
      ' u.a. bei Techcode in Artikel CommandCenter also auf ungebundenen combobox (ohne Parabel)
      If value Is Nothing Then
        ' With no edit value, the value is taken from the view model in the sender's own
        ' DataContext.
        Dim halfboundCombo As ComboBoxEdit = TryCast(sender, DevExpress.Xpf.Editors.ComboBoxEdit)
        If halfboundCombo IsNot Nothing Then ' und provoziert komischerweise den fehler NIE!! trotzdem absichern!
          If halfboundCombo.DataContext IsNot Nothing AndAlso
             TypeOf halfboundCombo.DataContext Is DataFieldComboboxViewModel Then
            value = DirectCast(halfboundCombo.DataContext, DataFieldComboboxViewModel).Value
          End If
        End If
      End If

      Dim Keyvalue As String

      If ViewModel IsNot Nothing AndAlso ViewModel.Entries IsNot Nothing Then
        ' The loop does not stop at the first match, so when several keys match, the last matching
        ' entry sets the text.
        For Each entry As DataFieldComboBoxEntry In ViewModel.Entries
          If value IsNot Nothing Then
            Keyvalue = If(entry.IndexedKey Is Nothing, "", entry.IndexedKey)

            ' Keys are compared case-insensitively with current-culture ToLower, and a missing key
            ' counts as "". Example: IndexedValue "Red" with IndexedValueExt "R1" displays as "Red
            ' |  R1".
            If Keyvalue.ToLower = CType(value, String).ToLower Then
              e.DisplayText = If(String.IsNullOrEmpty(entry.IndexedValueExt), entry.IndexedValue, entry.IndexedValue & "  |  " & entry.IndexedValueExt)
              e.Handled = True
            End If
          End If
        Next
      End If

    End Sub

    ' EIM-14895
    Public Sub OnProcessNewValue(sender As Object, e As DevExpress.Xpf.Editors.ProcessNewValueEventArgs)

      If String.IsNullOrEmpty(e.DisplayText) = False Then

        Dim combobox_edit As ComboBoxEdit = DirectCast(sender, ComboBoxEdit)

        ' The typed text becomes value, search text and key. The normalized key is lowercased the
        ' same invariant way the helper builds keys, so popup filtering treats the new entry like
        ' the others.
        Dim entry As New DataFieldComboBoxEntry() With {
          .IsExtensibleEntry = True,
          .IndexedValue = e.DisplayText,
          .IndexedValueExt = "",
          .IndexedSearch = e.DisplayText,
          .IndexedKey = e.DisplayText,
          .IndexedNormalizedKey = If(.IndexedKey IsNot Nothing, .IndexedKey.ToLowerInvariant(), Nothing)
          }
        ' Adding to Entries raises CollectionChanged, so OnEntriesCollectionChanged may then reset
        ' Value to the placeholder value.
        ViewModel.Entries.Add(entry)
        combobox_edit.SelectedItem = entry

        ' Clears the text highlight left by the selection change.
        combobox_edit.SelectionLength = 0
      End If
    End Sub

    Public Sub OnPopupOpening(sender As Object, e As DevExpress.Xpf.Editors.OpenPopupEventArgs)

      Dim box As ComboBoxEdit = TryCast(sender, ComboBoxEdit)
      If box Is Nothing Then Return

      If ViewModel Is Nothing Then Return

      If Not String.IsNullOrEmpty(ViewModel.DataReferenceServiceAssemblyName) Then

        Dim serviceAssemblyName As String = String.Empty
        Dim serviceFullClasseName As String = String.Empty
        Dim serviceParameter As NamedParameters = Nothing

        ' CallDataReferenceParameters kann auch den Wert ändern herausfinden ob der Wert noch vom PlatzhalterWert stammt
        Dim valueFromPlatzholder As Boolean = False

        Dim dataRefeenceData As NamedParameters = Nothing

        Dim dataReferenceError As String = String.Empty
        ' Fills the service assembly, class and named parameters from the view model and from
        ' other fields.
        CallDataReferenceParameters(serviceAssemblyName, serviceFullClasseName, serviceParameter)

        If Not String.IsNullOrEmpty(serviceAssemblyName) Then
          ' For this data reference, no service is called. The first resolved parameter value is
          ' used as a printer name to filter the paper sources of
          ' ParentViewModel.PrintersAvailable.
          If ViewModel.Metadata.DataReference IsNot Nothing AndAlso ViewModel.Metadata.DataReference.Name = "dtrPapierschacht" Then
            If serviceParameter IsNot Nothing AndAlso serviceParameter.Count > 0 Then
              Dim printerName As String = serviceParameter.Item(0).Value
              dataRefeenceData = ViewModel.ParentViewModel.PrintersAvailable.FilterPaperSourcesEntries(printerName)
            End If
          Else
            dataRefeenceData = ViewModel.ParentViewModel.CallDataReference(serviceAssemblyName,
                                                                           serviceFullClasseName,
                                                                           serviceParameter,
                                                                           valueFromPlatzholder,
                                                                           dataReferenceError)
          End If

          ' valueFromPlatzholder is only changed by CallDataReference, so the paper-source branch
          ' always reaches the filtering below.
          If valueFromPlatzholder = False Then

            If _staticEntries Is Nothing Then
              ' The current ItemsSource must be an ObservableCollection of entries, or this cast
              ' throws.
              _staticEntries = DirectCast(box.ItemsSource, ObservableCollection(Of DataFieldComboBoxEntry))
            End If

            If dataRefeenceData Is Nothing Then
              ' With no reference data, the popup shows an empty list; _staticEntries is kept for
              ' the next opening.
              box.ItemsSource = Nothing
              Return
            End If

            Dim filteredEntries As New ObservableCollection(Of DataFieldComboBoxEntry)

            ' An entry is kept if its normalized key matches the current value or the lowercased
            ' value of any returned data item, and entries keep their original order. Example:
            ' keys "a", "b", "c", current value "c", data values "A" gives "a", "c".
            For index As Integer = 0 To _staticEntries.Count - 1
              Dim entry As DataFieldComboBoxEntry = _staticEntries(index)

              '   für t current wert immer anzeigen !!
              If entry.IndexedNormalizedKey = ViewModel.NormalizedValue Then
                filteredEntries.Add(entry)
                Continue For
              End If

              ' in allen anderen fällen daten auswerten
              For Each currentData In dataRefeenceData
                If entry.IndexedNormalizedKey = If(currentData.Value IsNot Nothing, currentData.Value.ToLowerInvariant(), "") Then
                  filteredEntries.Add(entry)
                  Exit For
                End If
              Next

            Next

            box.ItemsSource = filteredEntries
          Else
            ' And does not short-circuit, so Presenter is read even when there is no error text.
            If String.IsNullOrEmpty(dataReferenceError) = False And Not ViewModel.ParentViewModel.Presenter.Host Is Nothing Then
              ViewModel.ParentViewModel.Presenter.Host.ShowCustomMessageBox(Me,
                                             dataReferenceError,
                                             MessageType.Information, "Datenauswahl", "", "",
                                             True, True, False, Nothing)
            End If

          End If

        End If
      Else
        ' Without a data-reference service, the view model refreshes its entries without the
        ' caller waiting for the result.
        ViewModel.RefreshEntriesAsync(False, True, Nothing).VoidAwait()
      End If



    End Sub

    Public Sub OnEditValueChanging(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangingEventArgs)

      Dim box As ComboBoxEdit = TryCast(sender, ComboBoxEdit)
      If box Is Nothing Then
        Return
      End If

      ' A caret at position 0 does not overwrite the last saved position.
      If box.CaretIndex > 0 Then
        _previousCaretIndex = box.CaretIndex
      End If
    End Sub

    Public Sub OnEditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

      Dim box As ComboBoxEdit = TryCast(sender, ComboBoxEdit)
      If box Is Nothing Then
        Return
      End If

      If ViewModel IsNot Nothing AndAlso Not String.IsNullOrEmpty(ViewModel.PlatzhalterValue) Then
        _previousPlatzhalterValue = ViewModel.PlatzhalterValue
      End If

      ' Input priority lets the editor apply the new value and its own selection first. Then, only
      ' if a placeholder value was recorded, the highlight is cleared and the caret from
      ' OnEditValueChanging is restored.
      Me.Dispatcher.BeginInvoke(
        Sub()
          If Not String.IsNullOrEmpty(_previousPlatzhalterValue) Then
            box.SelectionLength = 0
            box.CaretIndex = _previousCaretIndex
            _previousPlatzhalterValue = String.Empty
          End If
        End Sub,
        System.Windows.Threading.DispatcherPriority.Input)

    End Sub

    ''' <summary>
    ''' Builds the service parameters from DataReferenceServiceParameters, which is split at ';'
    ''' with '"' passed as the quote character. Only bracketed items are used: "[SendFileDir]" names
    ''' the field SendFileDir. That field is looked up first among the parent's data fields, then in
    ''' the selected row of an owning multi-edit field.
    ''' </summary>
    Private Sub CallDataReferenceParameters(ByRef dllName As String, ByRef className As String, ByRef parameters As NamedParameters)

      ' Die einzelnen Parameter
      ' /1#Rechnungsart#3;
      ' /Stueckzahl-1{0:1000};Bearbeitungssatz#[Bearbeitungssatzmerkmal]
      ' /[SendFileDir];[ProofFileName];[FileExtension]
      ' Auf Wert
      ' GetDataReferenceValues
      ' /SendFileDir = C:\Users\...\AppData\Local\Temp\1tqmqcgf.vi3
      ' /ProofFileName = Musterdruck
      ' Sonst keine Parameter

      parameters = New NamedParameters()
      dllName = ViewModel.DataReferenceServiceAssemblyName
      className = ViewModel.DataReferenceServiceClassName

      If Not String.IsNullOrEmpty(ViewModel.DataReferenceServiceParameters) Then

        Dim items() As String = SeparatedListParser.GetItems(ViewModel.DataReferenceServiceParameters, ";"c, """"c)

        For Each item As String In items

          Dim value As String = String.Empty
          item = item.Trim()
          ' Items without surrounding brackets yield no name and are skipped; so does "[]".
          If item.StartsWith("[") And item.EndsWith("]") Then
            value = item.Substring(1, item.Length - 2)
          End If

          If Not String.IsNullOrEmpty(value) Then
            Dim namedParam As NamedParameter = Nothing
            If ViewModel.ParentViewModel.DataFields.ContainsKey(value) Then
              namedParam = New NamedParameter
              namedParam.Name = value
              namedParam.Value = ViewModel.ParentViewModel.DataFields.Item(value).Value
              ' The field's record data type is converted to the simple type carried by
              ' NamedParameter.
              namedParam.DataType = Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(ViewModel.ParentViewModel.DataFields.Item(value).DataType)

            Else

              Dim mdeFieldVM As DataFieldMultiEditViewModel = Nothing

              ' Only used when this control sits in the detail area of a multi-edit field; the
              ' first selected row supplies the value.
              If Me.IsDetailMDEEPosition(mdeFieldVM) Then
                If mdeFieldVM.SelectedItems IsNot Nothing AndAlso mdeFieldVM.SelectedItems.Count > 0 Then
                  Dim dataField As DataFieldViewModel = mdeFieldVM.SelectedItems.Item(0).DataFields.Item(value)
                  If dataField IsNot Nothing Then
                    namedParam = New NamedParameter
                    namedParam.Name = dataField.Name
                    namedParam.Value = dataField.Value
                    namedParam.DataType = Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(dataField.DataType)
                  End If

                End If

              End If

            End If

            ' Names that match no field add nothing, so the list can be shorter than the number of
            ' bracketed items.
            If namedParam IsNot Nothing Then
              parameters.Add(namedParam)
            End If

          End If

        Next
      End If
    End Sub

    ' Detail eines MDEE?
    Private Function IsDetailMDEEPosition(ByRef mdeeVM As DataFieldMultiEditViewModel) As Boolean

      Dim result As Boolean

      ' Walks every multi-edit field of the parent and looks for a detail control whose view model
      ' has the same Name as this one. On a match it returns True, with mdeeVM set to that
      ' multi-edit view model.
      mdeeVM = Nothing
      Try
        If ViewModel.ParentViewModel.MultiDataEditFields IsNot Nothing Then
          For Each kvp In ViewModel.ParentViewModel.MultiDataEditFields
            mdeeVM = TryCast(kvp.Value, DataFieldMultiEditViewModel)
            If mdeeVM IsNot Nothing AndAlso mdeeVM.DetailDataFieldControls IsNot Nothing Then

              For Each item In mdeeVM.DetailDataFieldControls
                Dim ctrl = item.Value
                If ctrl IsNot Nothing Then
                  Dim vm = ctrl.GetViewModel()
                  If vm IsNot Nothing Then
                    If vm IsNot Nothing AndAlso Not String.IsNullOrEmpty(vm.Name) AndAlso vm.Name = Me.ViewModel.Name Then
                      result = True
                      GoTo ExitForFound
                    End If
                  End If
                End If
              Next
            End If
          Next
        End If
      Catch ex As Exception

      End Try
      ' Reached only when no match is found; callers read mdeeVM only on True.
      Return False


ExitForFound:


      ' Reached only through the GoTo, with result set to True.
      Return result
    End Function


  End Class

  ''' <summary>
  ''' Shared-only helper; the private constructor prevents instances.
  ''' </summary>
  Friend Class DataFieldComboboxHelper

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Only indexed-image, indexed-string and plain-string fields get entries; every other data
    ''' type yields an empty collection.
    ''' </summary>
    Public Shared Function GetIndexedInfos(metadataField As DataPartField, host As IHost) As ObservableCollectionEx(Of DataFieldComboBoxEntry)

      Dim entries As New ObservableCollectionEx(Of DataFieldComboBoxEntry)

      Select Case metadataField.DataType
        Case Enumerations.DataTypeDataRecord.IndexedImageString
          AddIndexedImageEntries(metadataField.DataTypeIndexedInfos, host, entries)
        Case Enumerations.DataTypeDataRecord.IndexedString, Enumerations.DataTypeDataRecord.String
          AddStringEntries(metadataField.DataTypeIndexedInfos, entries)
      End Select

      Return entries
    End Function

    ''' <summary>
    ''' When a DataReference is present, only its flag decides. Otherwise the first indexed info's
    ''' flag decides. A missing field, or one with neither, is not extensible.
    ''' </summary>
    Public Shared Function IsFieldExtensible(field As DataPartField) As Boolean

      If field IsNot Nothing Then

        If field.DataReference IsNot Nothing Then

          If field.DataReference.IsExtensible Then
            Return True
          End If

        ElseIf field.DataTypeIndexedInfos IsNot Nothing AndAlso field.DataTypeIndexedInfos.Count > 0 Then

          Dim typeIndexedInfo As DataTypeIndexedInfo = field.DataTypeIndexedInfos(0)

          If typeIndexedInfo IsNot Nothing Then

            Return typeIndexedInfo.IsExtensible

          End If

        End If
      End If

      Return False
    End Function

    ''' <summary>
    ''' Same as the DataPartField overload, but for FieldElement metadata, which uses
    ''' DataTypeExtended.
    ''' </summary>
    Public Shared Function GetIndexedInfos(metadataField As FieldElement, host As IHost) As ObservableCollectionEx(Of DataFieldComboBoxEntry)

      Dim entries As New ObservableCollectionEx(Of DataFieldComboBoxEntry)

      Select Case metadataField.DataType
        Case DataTypeExtended.IndexedImageString
          AddIndexedImageEntries(metadataField.DataTypeIndexedInfos, host, entries)
        Case DataTypeExtended.IndexedString, DataTypeExtended.String
          AddStringEntries(metadataField.DataTypeIndexedInfos, entries)
      End Select

      Return entries
    End Function

    Private Shared Sub AddStringEntries(dataTypeIndexedInfos As DataTypeIndexedInfos, entries As ObservableCollection(Of DataFieldComboBoxEntry))
      For Each indexedInfo As DataTypeIndexedInfo In dataTypeIndexedInfos
        ' A Reference, when present, supplies the display text; otherwise the info's own Value
        ' does. The key is Index, and the normalized key is its invariant lowercase form.
        entries.Add(New DataFieldComboBoxEntry() With {.IndexedValue = If(indexedInfo.Reference IsNot Nothing, indexedInfo.Reference.Value, indexedInfo.Value),
          .IndexedKey = indexedInfo.Index,
          .IndexedNormalizedKey = If(indexedInfo.Index IsNot Nothing, indexedInfo.Index.ToLowerInvariant(), Nothing), 'Currently, no U does support indexed information
          .IsImageValue = False})
      Next
    End Sub

    Private Shared Sub AddIndexedImageEntries(dataTypeIndexedInfos As DataTypeIndexedInfos, host As IHost, entries As ObservableCollection(Of DataFieldComboBoxEntry))
      For Each indexedInfo As DataTypeIndexedInfo In dataTypeIndexedInfos
        Dim entry As New DataFieldComboBoxEntry() With {.IndexedValue = If(indexedInfo.Reference IsNot Nothing, indexedInfo.Reference.Value, indexedInfo.Value),
          .IndexedKey = indexedInfo.Index,
          .IndexedNormalizedKey = If(indexedInfo.Index IsNot Nothing, indexedInfo.Index.ToLowerInvariant(), Nothing)} 'Currently, no U does support indexed information

        ' A non-empty Value is treated as an image resource name: the host resolves its path and
        ' ImageCache supplies the image. With an empty Value, the entry stays text-only.
        If Not String.IsNullOrEmpty(indexedInfo.Value) Then
          Dim path As String = host.GetImageResourcePath(indexedInfo.Value)
          entry.ImageSource = ImageCache.GetImage(path)
          entry.IsImageValue = True
        End If

        entries.Add(entry)
      Next
    End Sub

  End Class
End Namespace
