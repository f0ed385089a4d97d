' Backs a combo box data field: it builds the list of selectable entries from a data reference,
' from the parent's printer lists or from indexed type infos, and it keeps the chosen key in step
' with a lower-cased normalized copy used for matching and validation. Entries are filled once
' during construction, either directly or deferred into an async post-initialize task. Later, the
' refresh and filter methods replace or merge them, and each of those methods re-adds the empty
' entry and the data reference info entry. The Value setter appends a free-text extensible entry
' when a value is not in the list, and two flags stop re-entrant calls while entries are being
' created or removed. A PropertyChanged handler mirrors Value into NormalizedValue and back, and
' Validate checks the normalized value.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Controls
Imports Renlarex.Core
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports System.Threading.Tasks

Namespace [Shared].Controls

    Partial Friend Class DataFieldComboboxViewModel
        Inherits DataFieldFromToViewModel

        ''' <summary>
        ''' Taken from partControl.Host; Initialize loads no entries at all when it is Nothing.
        ''' </summary>
        Private _host As IHost
        ''' <summary>
        ''' Only the longer constructors set this, so the others leave it Nothing, which the
        ''' String.IsNullOrEmpty checks treat as empty; filtered loads pass it to the data reference
        ''' lookup.
        ''' </summary>
        Private _mdeContext As String
        Private _partControl As IPartControl
        ''' <summary>
        ''' Key given to the empty entry of integer-like types, and the key searched for when
        ''' deciding whether a zero entry already exists.
        ''' </summary>
        Private Const DefaultForEmptyIntegerFields As String = "0"
        ''' <summary>
        ''' Placed between consecutive info field values when the display text of the data reference
        ''' info entry is built.
        ''' </summary>
        Private Const ColumnSeparator As String = "  |  "
        ''' <summary>
        ''' InitEntries rebuilds the list only while this is True, and resets it afterwards.
        ''' </summary>
        Private _entriesFiltered As Boolean
        ''' <summary>
        ''' Created lazily by the Entries getter; Initialize may also assign it directly from a data
        ''' reference or indexed infos.
        ''' </summary>
        Private _entries As ObservableCollectionEx(Of DataFieldComboBoxEntry)
        Private _normalizedValue As String
        ''' <summary>
        ''' Set while the info and empty entries are being created, so that re-entrant Value reads
        ''' skip creation and re-entrant Value writes with Nothing are ignored.
        ''' </summary>
        Private _isCreatingEntries As Boolean = False
        ''' <summary>
        ''' Set while extensible entries are removed, so that Value writes raised during the removal
        ''' change nothing.
        ''' </summary>
        Private _isRemovingEntries As Boolean = False
        ''' <summary>
        ''' Holds a new value that replaced a value containing "$"; in that case the base Value is
        ''' left unchanged.
        ''' </summary>
        Private _platzHalterValue As String
        Private _valueList As List(Of String)

#Region "Initialization"

        ''' <summary>
        ''' Loads entries synchronously and does not set a context.
        ''' </summary>
        Public Sub New(ByVal partControl As IPartControl, ByVal metadataField As DataPartField, ByVal parentViewModel As PartControls.PartViewModelBase)
            MyBase.New(metadataField)
            _New(partControl, metadataField, parentViewModel, True, False)
        End Sub

        ''' <summary>
        ''' Same as the six-argument form, with asynchronous loading disallowed.
        ''' </summary>
        Public Sub New(ByVal partControl As IPartControl, ByVal metadataField As DataPartField, ByVal parentViewModel As PartControls.PartViewModelBase, ByVal mdeContext As String, ByVal loadEntries As Boolean)
            Me.New(partControl, metadataField, parentViewModel, mdeContext, loadEntries, False)
        End Sub

        ''' <summary>
        ''' The context is stored before _New, so that it is in place before anything can trigger a
        ''' filtered load or the Value setter.
        ''' </summary>
        Public Sub New(ByVal partControl As IPartControl, ByVal metadataField As DataPartField, ByVal parentViewModel As PartControls.PartViewModelBase, ByVal mdeContext As String, ByVal loadEntries As Boolean, ByVal allowLoadEntriesAsync As Boolean)
            MyBase.New(metadataField)
            _mdeContext = mdeContext
            _New(partControl, metadataField, parentViewModel, loadEntries, allowLoadEntriesAsync)
        End Sub

        ''' <summary>
        ''' Passes the default value to the base class; entries load synchronously.
        ''' </summary>
        Public Sub New(ByVal partControl As IPartControl, ByVal metadataField As DataPartField, ByVal defaultValue As String, ByVal parentViewModel As PartControls.PartViewModelBase)
            MyBase.New(metadataField, defaultValue)
            _New(partControl, metadataField, parentViewModel, True, False)
        End Sub

        ''' <summary>
        ''' Host and ParentViewModel must be assigned before Initialize, which reads _host and
        ''' ParentViewModel.PrintersAvailable. The handler is attached first, so that property
        ''' changes raised while loading are already mirrored.
        ''' </summary>
        Private Sub _New(ByVal partControl As IPartControl, ByVal metadataField As DataPartField, ByVal parentVm As PartControls.PartViewModelBase, ByVal loadEntries As Boolean, ByVal allowLoadEntriesAsync As Boolean)
            _partControl = partControl
            _host = partControl.Host
            _entriesFiltered = False
            ParentViewModel = parentVm
            AddHandler PropertyChanged, AddressOf OnPropertyChangedDataField
            Initialize(loadEntries, allowLoadEntriesAsync)
        End Sub

        ''' <summary>
        ''' Chooses one entry source. A data reference takes precedence over indexed type infos. Any
        ''' exception is logged with its message only, and the entries are left as they were.
        ''' </summary>
        Private Sub Initialize(ByVal loadEntries As Boolean, ByVal allowLoadEntriesAsync As Boolean)
            Try
                If (_host IsNot Nothing AndAlso _metadataField IsNot Nothing) Then
                    'load entries for DataReferense
                    If Not _metadataField.DataReference Is Nothing Then
                        If (loadEntries) Then
                            ' Printer references take their entries from the parent's printer
                            ' list; the Boolean passed is True only for the two first-page printer
                            ' field names.
                            If _metadataField.DataReference.Name = "dtrDrucker" Then
                                ParentViewModel.PrintersAvailable.SetPrinterEntries(_entries, _metadataField.Name = "BenutzerDruckerErsteSeite" Or _metadataField.Name = "StandardDruckerErsteSeite")
                            ElseIf _metadataField.DataReference.Name = "dtrPapierschacht" Then
                                ParentViewModel.PrintersAvailable.SetPaperSourcesEntries(_entries)
                            ElseIf allowLoadEntriesAsync = False Then
                                ' Synchronous load with an empty context and no filter expression.
                                _entries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)(_partControl.GetDataFromDataReference(_metadataField, "", Nothing))
                            Else
                                ' will be loaded in "PostInitializeAsync"
                                AddAsyncPostInitializeTaskIfRequired(InitializeDataReferenceAsync())
                            End If

                        End If
                    ElseIf Not _metadataField.DataTypeIndexedInfos Is Nothing Then
                        'load entries for DataTypeIndexedInfos
                        _entries = DataFieldComboboxHelper.GetIndexedInfos(_metadataField, _host)
                    End If
                End If

            Catch ex As Exception
                ' Only the message is logged; construction continues, possibly with no entries.
                TraceLog.Logger.Error(ex.Message)
            End Try
        End Sub

#End Region

#Region "Properties"

        Public Property EntriesFiltered As Boolean
            Get
                Return _entriesFiltered
            End Get
            Set(ByVal value As Boolean)
                _entriesFiltered = value
            End Set
        End Property

        ''' <summary>
        ''' Restores the unfiltered entries from the column view model after a filter was applied.
        ''' Notifications are suppressed, so that the clear and the add are not reported item by
        ''' item. A Nothing cvm leaves the list empty but still clears the flag.
        ''' </summary>
        Public Sub InitEntries(ByVal cvm As ColumnViewModel)
            If EntriesFiltered Then
                Using (Entries.SuppressNotifications())
                    Entries.Clear()
                    If (cvm IsNot Nothing) Then
                        Entries.AddRange(cvm.ComboboxEntries)
                    End If
                    EntriesFiltered = False
                End Using
            End If
        End Sub

        ''' <summary>
        ''' The getter never returns Nothing. The setter goes through SetValue, which raises the
        ''' change for "Entries".
        ''' </summary>
        Public Property Entries As ObservableCollectionEx(Of DataFieldComboBoxEntry)
            Get
                If (_entries Is Nothing) Then
                    _entries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)()
                End If
                Return _entries
            End Get
            Set(ByVal value As ObservableCollectionEx(Of DataFieldComboBoxEntry))
                SetValue(_entries, value, "Entries")
            End Set
        End Property

        ''' <summary>
        ''' Setting this raises a change that OnPropertyChangedDataField maps back to Value by
        ''' looking up the matching entry key.
        ''' </summary>
        Public Property NormalizedValue As String
            Get
                Return _normalizedValue
            End Get
            Set(ByVal value As String)
                If (Not value Is Nothing) Then
                    If (value.Length = 1) Then ' speicherverbrauch minimieren: ein oder mehr identische zeichen als haeufig verwendete strings internieren, falls noch nicht vorhanden
                        value = String.Intern(value)
                    End If
                End If
                ' VB string <> treats Nothing and "" as equal, so switching between them raises no
                ' change.
                If value <> _normalizedValue Then
                    SetValue(_normalizedValue, value, "NormalizedValue")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Every read ensures that the info entry and the empty entry exist for the current value.
        ''' The flag keeps a read triggered by Entries.Add from repeating the creation.
        ''' </summary>
        Public Overrides Property Value As String
            Get
                Dim value_ As String = MyBase.Value

                If _isCreatingEntries = False Then ' Hack: After Entries.Add() there may be a recursive call of this property getter with same value
                    _isCreatingEntries = True
                    CreateDataReferenceInfoEntry(value_)
                    CreateEmptyEntry(Entries)
                    _isCreatingEntries = False
                End If

                Return value_
            End Get
            Set(ByVal value As String)
                ' oldValue is needed below to detect an extensible entry for it, zero-like old
                ' values and a replaced "$" placeholder.
                Dim oldValue = MyBase.Value
                Dim result As Boolean = False ' flag, falls der Platzhaltereintrag hinzugefuegt wurde
                Dim isOldZero = False

                ' Entry maintenance is skipped for equal or both-empty values, for Nothing during
                ' entry creation, and during removal. In the first two cases the base Value is
                ' still assigned at the end.
                If (String.IsNullOrEmpty(value) AndAlso String.IsNullOrEmpty(oldValue) OrElse Object.Equals(value, oldValue)) OrElse (_isCreatingEntries AndAlso value Is Nothing) OrElse _isRemovingEntries Then ' the second condition (value = Nothing) prevents this from being called recursively with the same value (see special implementation in the getter)
                Else
                    ' Hack to avoid duplicate entries
                    If (value IsNot Nothing AndAlso String.IsNullOrEmpty(_mdeContext) AndAlso Not (value = PlatzhalterValue)) Then
                        ' Only with a non-empty value, no context and a value other than the
                        ' placeholder. If an extensible entry holds the old value, the removal
                        ' runs with the removing flag set. All extensible entries are removed
                        ' either way, so at most the one added below remains.
                        If (Entries.Any(Function(entry)
                                            Return entry.IsExtensibleEntry AndAlso entry.IndexedValue = oldValue
                                        End Function)) Then
                            _isRemovingEntries = True
                        End If
                        Entries.Remove(Function(entry)
                                           Return entry.IsExtensibleEntry
                                       End Function)
                        _isRemovingEntries = False
                    End If

                    ' Recreates the info entry and the empty entry for the incoming value, with
                    ' the creation flag set so that nested reads do not repeat it.
                    _isCreatingEntries = True
                    CreateDataReferenceInfoEntry(value)
                    CreateEmptyEntry(Entries)
                    _isCreatingEntries = False

                    ' For an empty value, first check whether the list already has a "0" key.
                    If (String.IsNullOrEmpty(value)) Then
                        For Each entry As DataFieldComboBoxEntry In Entries
                            If (entry.IndexedNormalizedKey = DefaultForEmptyIntegerFields) Then
                                isOldZero = True 'Index von 0 vorhanden
                                Exit For
                            End If
                        Next

                        ' If the old value parses as zero (or False for Boolean) and no "0" entry
                        ' exists, the setter returns early and the base Value keeps the old value.
                        ' Example: an Int32 field with old value "0", new value "" and no "0"
                        ' entry keeps "0".
                        Select Case DataType
                            Case DataTypeDataRecord.Int32, DataTypeDataRecord.Byte
                                Dim intResult As Integer
                                Dim intValue As String = oldValue
                                If (Integer.TryParse(intValue, intResult)) Then ' check ob es ein Zahl ist oder aus einer ExtendedEdit mitgebracht wird
                                    If (intResult = 0 And isOldZero = False) Then
                                        Return 'dieser Case verhindert doppelten Eintrag mit "" und 0
                                    End If
                                End If
                            Case DataTypeDataRecord.Number, DataTypeDataRecord.Vektor
                                Dim decimalResult As Decimal
                                Dim decimalValue As String = oldValue
                                If Decimal.TryParse(decimalValue, decimalResult) Then ' check ob es ein Zahl ist oder aus einer ExtendedEdit mitgebracht wird
                                    If (decimalResult = 0 And isOldZero = False) Then
                                        Return
                                    End If
                                End If
                            Case DataTypeDataRecord.Boolean
                                Dim boolResult As Boolean
                                Dim boolValue As String = oldValue
                                If Boolean.TryParse(boolValue, boolResult) Then
                                    If (boolResult = False And isOldZero = False) Then
                                        Return 'Fall für Boolean
                                    End If
                                End If

                        End Select
                    End If

                    ' The match is against normalized keys, ignoring case, so "ABC" counts as
                    ' present when an entry has the key "abc".
                    Dim exists As Boolean = EntryExists(value)

                    If (exists = False AndAlso value IsNot Nothing) Then
                        ' Extensible fields accept any missing value, including blanks; other
                        ' fields get a new entry only for non-whitespace text.
                        If IsExtensible OrElse (String.IsNullOrWhiteSpace(value) = False) Then ' In Classic Versionen ist nicht extensible, aber dennoch nicht erlaubt: "  ", "#", #"  "#, # #, ist extensible: "Freitext"

                            ' add new entry to the combo box
                            Dim newEntry As New DataFieldComboBoxEntry With {.IsExtensibleEntry = True, .IndexedValue = value, .IndexedValueExt = "", .IndexedSearch = value, .IndexedKey = value}
                            ' Normalized key lower-cased with the invariant culture, the same form
                            ' NormalizedValue uses.
                            newEntry.IndexedNormalizedKey = If(newEntry.IndexedKey IsNot Nothing, newEntry.IndexedKey.ToLowerInvariant(), Nothing)

                            ' When the first visible field with positive precedence is not the
                            ' reference's key field, the typed text stays as display text but the
                            ' key becomes the field's default value.
                            If (IsExtensible AndAlso _metadataField.DataReference IsNot Nothing) Then

                                ' wenn das keyfield in der extensible dtr vom defaultkeyfield abweicht
                                Dim datareference As DataReference = _metadataField.DataReference
                                Dim keyField As DataReferenceField = datareference.Fields.FirstOrDefault(Function(f) (f.Precedence > 0 And Not f.IsInternal))

                                If keyField.Name <> datareference.KeyFieldName Then
                                    ' setze defaultkeyfield
                                    newEntry.IndexedKey = _metadataField.DefaultValue
                                    newEntry.IndexedNormalizedKey = If(newEntry.IndexedKey IsNot Nothing, newEntry.IndexedKey.ToLowerInvariant(), Nothing)
                                End If
                            End If

                            ' prüfe ob altes value einen Platzhalter besaß und aktualisiere diesen
                            If (oldValue IsNot Nothing AndAlso oldValue.IndexOf("$", StringComparison.Ordinal) <> -1 AndAlso value.IndexOf("$", StringComparison.Ordinal) = -1) Then
                                ' True when the old value contained "$" and the new one does not.
                                ' Example: old "$X$" and new "abc" store "abc" as the placeholder
                                ' value and skip the base assignment.
                                result = True
                            End If

                            If (result) Then
                                _platzHalterValue = value
                            End If

                            ' Free-text entries are appended at the end, after any empty entry and
                            ' info entry.
                            Entries.Add(newEntry)
                        End If
                    End If
                End If

                ' On the normal path the placeholder is cleared and the base Value takes the
                ' value. It does not run after a placeholder replacement or while removal is in
                ' progress.
                If Not _isRemovingEntries AndAlso result = False Then
                    _platzHalterValue = ""
                    MyBase.Value = value
                End If
            End Set
        End Property

        Public ReadOnly Property PlatzhalterValue() As String
            Get
                Return _platzHalterValue
            End Get
        End Property

        ''' <summary>
        ''' True when any entry's normalized key equals the given value, ignoring case with the
        ''' invariant culture.
        ''' </summary>
        Friend Function EntryExists(ByVal valueIn As String) As Boolean
            Return Entries.Any(Function(entry)
                                   Return String.Compare(entry.IndexedNormalizedKey, valueIn, StringComparison.InvariantCultureIgnoreCase) = 0
                               End Function)
        End Function

        Public ReadOnly Property IsExtensible() As Boolean
            Get
                Return DataFieldComboboxHelper.IsFieldExtensible(_metadataField)
            End Get
        End Property

        ''' <summary>
        ''' Matches on display text (IndexedValue), not on key, and returns the first hit or
        ''' Nothing. VB = treats Nothing and "" as equal here.
        ''' </summary>
        Public Function GetComboboxEntryByValue(ByVal valueIn As String) As DataFieldComboBoxEntry
            Dim entryResult As DataFieldComboBoxEntry = Nothing
            For Each entry As DataFieldComboBoxEntry In Entries
                If entry.IndexedValue = valueIn Then
                    entryResult = entry
                    Exit For
                End If
            Next
            Return entryResult
        End Function

        ''' <summary>
        ''' Refreshes with filtered references included and a cache refresh attempted.
        ''' </summary>
        Public Function RefreshEntriesAsync(ByVal dynamicFilterMacroViewModelHandler As DataFieldViewModel) As Task
            Return RefreshEntriesAsync(False, True, dynamicFilterMacroViewModelHandler)
        End Function

        Public Async Function RefreshEntriesAsync(Optional ByVal ignoreFilteredReferences As Boolean = False, Optional ByVal tryRefreshCache As Boolean = True, Optional ByVal dynamicFilterMacroViewModelHandler As DataFieldViewModel = Nothing) As Task
            ' TryCast yields Nothing when the handler does not implement IMacroHandler.
            Await LoadEntriesAsync(TryCast(dynamicFilterMacroViewModelHandler, IMacroHandler), ignoreFilteredReferences, tryRefreshCache)
        End Function

        Public Sub LoadDataReferencesWithFilter(ByVal expression As IExpression)
            ' The cache is used only when there is no filter expression.
            LoadDataReferencesWithFilter(expression, expression Is Nothing)
        End Sub

        Public Sub LoadDataReferencesWithFilter(ByVal expression As IExpression, ByVal useCache As Boolean)
            ' Unlike the initial load, this passes the stored context and the expression, then
            ' replaces the entries; the current Value may be reset if it no longer appears.
            Dim loadedEntries As ObservableCollection(Of DataFieldComboBoxEntry) = _partControl.GetDataFromDataReference(_metadataField, _mdeContext, expression, useCache)
            RefreshEntries(loadedEntries)
        End Sub

        ''' <summary>
        ''' Either merges positionally or replaces the whole list, then by default clears Value when
        ''' its key is gone. A Nothing list throws before anything changes.
        ''' </summary>
        Private Sub RefreshEntries(ByVal newEntries As IList(Of DataFieldComboBoxEntry), Optional ByVal updateEntriesOnly As Boolean = False, Optional ByVal resetValueIfNotFound As Boolean = True)
            If (newEntries Is Nothing) Then
                Throw New ArgumentNullException("newEntries")
            End If
            ' The empty entry is inserted into the incoming list itself, so that it takes part in
            ' the merge or copy at index 0.
            CreateEmptyEntry(newEntries)

            If updateEntriesOnly Then
                UpdateEntriesCollection(Entries, newEntries)
            Else
                Using (Entries.SuppressNotifications())
                    Entries.Clear()
                    Entries.AddRange(newEntries)
                    ' Reading Value here also runs the getter's entry creation; the explicit call
                    ' re-adds the info entry for a value that the new list lacks.
                    CreateDataReferenceInfoEntry(Value) ' Extensible DataReference Produkte, bleiben erhalten
                    TraceLog.Logger.WithFuncCtx("RefreshEntries", "C:\OL80_TFS\Source\.NET\Shared\Renlarex.Shared.ControlCenter.Controller\Shared\Controls\DataFieldCombobox\DataFieldComboboxViewModel.vb").LogVerbose("ComboBox Entries updated")
                End Using
            End If

            If resetValueIfNotFound Then
                Dim valueExists As Boolean = EntryExists(Value)
                If (valueExists = False) Then
                    TraceLog.Logger.WithFuncCtx("RefreshEntries", "C:\OL80_TFS\Source\.NET\Shared\Renlarex.Shared.ControlCenter.Controller\Shared\Controls\DataFieldCombobox\DataFieldComboboxViewModel.vb").LogVerbose("Value '{0}' no longer exists in Entries Collection. Value will be reset to nothing.")
                    ' Assigning "" goes through the full setter, including its early return for
                    ' zero-like old values of numeric or Boolean fields.
                    Value = "" ' reset value
                End If
            End If
        End Sub

        ''' <summary>
        ''' Merges by position and keeps free-text entries. Example: old [A, X(ext), B] and new [A,
        ''' C]: A matches; C is inserted before X, giving [A, C, X, B]; the tail loop removes B and
        ''' keeps X, so the result is [A, C, X].
        ''' </summary>
        Public Shared Sub UpdateEntriesCollection(ByVal entries As ObservableCollectionEx(Of DataFieldComboBoxEntry), ByVal newEntries As IList(Of DataFieldComboBoxEntry))
            Dim countChanged = False
            Using (entries.SuppressNotifications())
                For i = 0 To newEntries.Count - 1
                    Dim ne = newEntries(i)
                    If (entries.Count > i) Then
                        Dim oe = entries(i)
                        ' A differing non-extensible entry is overwritten in place; an extensible
                        ' one is pushed back by inserting the new entry before it.
                        If (oe.Equals(newEntries(i)) = False) Then
                            If oe.IsExtensibleEntry = False Then
                                ' überschreibe nur Entries die nicht custom sind 
                                entries(i) = ne
                            Else
                                entries.Insert(i, ne)
                            End If
                            countChanged = True
                        End If
                    Else
                        entries.Add(ne)
                        countChanged = True
                    End If
                Next

                ' Walks the tail backwards, so that RemoveAt does not shift indices still to be
                ' visited.
                For i = entries.Count - 1 To newEntries.Count Step -1
                    ' Non-extensible leftovers are always removed; extensible ones only when
                    ' another entry shares their normalized key.
                    If entries(i).IsExtensibleEntry = False OrElse Enumerable.Count(entries, Function(g) String.Equals(g.IndexedNormalizedKey, entries(i).IndexedNormalizedKey, StringComparison.InvariantCultureIgnoreCase)) > 1 Then
                        entries.RemoveAt(i)
                        countChanged = True
                    End If
                Next
            End Using

            ' Logs only when the merge actually changed something.
            If (countChanged) Then
                TraceLog.Logger.WithFuncCtx("UpdateEntriesCollection", "C:\OL80_TFS\Source\.NET\Shared\Renlarex.Shared.ControlCenter.Controller\Shared\Controls\DataFieldCombobox\DataFieldComboboxViewModel.vb").LogVerbose("ComboBox Entries updated")
            End If
        End Sub

        ''' <summary>
        ''' Runs after a field this one depends on changes. Placeholders in the filter are replaced
        ''' through the macro handler, and the result becomes an expression for a filtered reload.
        ''' The cache is used only if the conversion yields Nothing.
        ''' </summary>
        Public Overrides Sub ExecuteAfterChangeDependentFieldName()
            If Not String.IsNullOrEmpty(DataReferenceFilter) Then
                Dim meea = New MacroHandlerReplacePlaceholdersEventArgs(DataReferenceFilter)
                MacroHandlerReplacePlaceholders(meea)
                Dim elements As IExpression = Utilities.Conversion.StringToExpression(meea.Result)
                LoadDataReferencesWithFilter(elements)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Created lazily, so the getter never returns Nothing.
        ''' </summary>
        Public Overrides Property ValueList() As List(Of String)
            Get
                If _valueList Is Nothing Then
                    _valueList = New List(Of String)
                End If
                Return _valueList
            End Get
            Set(ByVal value As List(Of String))
                SetValue(_valueList, value, "ValueList")
            End Set
        End Property

#Region "Event Handlers"

        ''' <summary>
        ''' Keeps Value and NormalizedValue in step. A Value change writes the lower-cased copy,
        ''' which in turn sets Value to the original-case key of the matching entry. Example: typing
        ''' "abc" with an entry keyed "ABC" ends with Value "ABC". The setter's equality check ends
        ''' the loop.
        ''' </summary>
        Private Sub OnPropertyChangedDataField(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            Select Case e.PropertyName

                Case "NormalizedValue"
                    ' Uses VB = and is case-sensitive, so it relies on IndexedNormalizedKey
                    ' already being lower-cased.
                    Dim correctValueOfNormalizedValue As DataFieldComboBoxEntry = Entries.Where(Function(i) i.IndexedNormalizedKey = Me.NormalizedValue).FirstOrDefault
                    If correctValueOfNormalizedValue IsNot Nothing Then
                        Me.Value = correctValueOfNormalizedValue.IndexedKey
                    End If

                Case "Value"
                    If String.IsNullOrEmpty(Me.Value) Then
                        Me.NormalizedValue = Me.Value
                    Else
                        Me.NormalizedValue = Me.Value.ToLowerInvariant
                    End If

                Case "ErrorMessageAsync"
                    ' An updated async error message revalidates NormalizedValue without raising a
                    ' further property change.
                    ValidateWithoutPropertyChanged("NormalizedValue")

            End Select
        End Sub

#End Region

        ''' <summary>
        ''' Deferred initial load. It includes filtered references but passes False for the cache
        ''' refresh.
        ''' </summary>
        Private Async Function InitializeDataReferenceAsync() As Task
            If _metadataField?.DataReference Is Nothing Then Return

            TraceLog.Logger.WithFuncCtx("InitializeDataReferenceAsync", "C:\OL80_TFS\Source\.NET\Shared\Renlarex.Shared.ControlCenter.Controller\Shared\Controls\DataFieldCombobox\DataFieldComboboxViewModel.vb").LogVerbose("Loading data entries")
            Await RefreshEntriesAsync(False, False)
        End Function

        ''' <summary>
        ''' Mandatory fields never get an empty entry. Int32, Int64 and Special use key "0" with
        ''' empty text; String and StringList use key "". Byte, Number and Boolean get none. Returns
        ''' True when an entry was inserted at index 0.
        ''' </summary>
        Private Function CreateEmptyEntry(ByVal entryList As IList(Of DataFieldComboBoxEntry)) As Boolean


            Dim addEmptyEntry As Boolean
            Dim entry As DataFieldComboBoxEntry
            If IsMandatory <> True Then ' only allow empty Values if Datafield is not Mandatory

                addEmptyEntry = True
                For Each e In entryList
                    ' An existing "0" key counts as the empty entry only for integer types; an
                    ' existing "" key counts for String, StringList, Int64 and Special.
                    If (e.IndexedNormalizedKey = DefaultForEmptyIntegerFields) AndAlso
                        ((DataType = DataTypeDataRecord.Int32) Or (DataType = DataTypeDataRecord.Int64) Or (DataType = DataTypeDataRecord.Special)) Then '-- Integer Displays will show 0 for empty Values   - only the Value is empty!!

                        addEmptyEntry = False
                    ElseIf (String.IsNullOrEmpty(e.IndexedNormalizedKey) AndAlso ((DataType = DataTypeDataRecord.String) Or ((DataType = DataTypeDataRecord.StringList)) Or (DataType = DataTypeDataRecord.Int64) Or (DataType = DataTypeDataRecord.Special))) Then
                        addEmptyEntry = False
                    End If
                Next

                If (addEmptyEntry = True) Then
                    If ((DataType = DataTypeDataRecord.Int32) Or (DataType = DataTypeDataRecord.Int64) Or (DataType = DataTypeDataRecord.Special)) Then
                        entry = New DataFieldComboBoxEntry With {.IndexedKey = DefaultForEmptyIntegerFields, .IndexedNormalizedKey = DefaultForEmptyIntegerFields, .IndexedValue = String.Empty, .IndexedValueExt = String.Empty, .IndexedSearch = String.Empty}
                        entryList.Insert(0, entry)
                        Return True
                    ElseIf ((DataType = DataTypeDataRecord.String) Or (DataType = DataTypeDataRecord.StringList) Or (DataType = DataTypeDataRecord.Int64) Or (DataType = DataTypeDataRecord.Special)) Then
                        entry = New DataFieldComboBoxEntry With {.IndexedKey = String.Empty, .IndexedNormalizedKey = String.Empty, .IndexedValue = String.Empty, .IndexedValueExt = String.Empty, .IndexedSearch = String.Empty}
                        entryList.Insert(0, entry)
                        Return True
                    End If
                End If

            End If
            Return False
        End Function


        ''' <summary>
        ''' Adds an entry for the current value when a filter is set and the value is not already a
        ''' key. Returns True only when it inserted one.
        ''' </summary>
        Friend Function CreateDataReferenceInfoEntry(ByVal currentValue As String) As Boolean

            Dim entryAlreadyExists As Boolean = EntryExists(currentValue)

            If Not String.IsNullOrWhiteSpace(DataReferenceFilter) AndAlso entryAlreadyExists = False Then


                ' Info-Text abhängig von InfoFields setzen
                Dim decode As String = String.Empty
                ' With no info fields, the key itself becomes the display text.
                If (DataReferenceInfoFields.Count = 0) Then

                    ' wenn keine InfoFields definiert worden sind - lade einfach keys 
                    decode = currentValue
                Else

                    ' Each named field is read from the model, and non-Nothing results are joined.
                    ' Example: results "A" and "B" give "A  |  B".
                    For Each infoField As InfoField In DataReferenceInfoFields
                        If (Not String.IsNullOrEmpty(infoField.Name)) Then

                            Dim result = ""
                            RaiseGetValueFromModel(infoField.Name, True, result)

                            If result IsNot Nothing Then
                                If (Not String.IsNullOrEmpty(decode)) Then
                                    decode += ColumnSeparator
                                End If

                                decode += result
                            End If
                        End If
                    Next
                End If

                '-- When reselecting a different UserPrintername remove the old entry 
                If (String.IsNullOrEmpty(decode)) Then
                    ' When the display text is empty, every entry whose display text is empty is
                    ' removed, including an empty entry. The walk goes backwards, so removals do
                    ' not skip items.
                    For indexEntries As Integer = Entries.Count - 1 To 0 Step -1
                        Dim combifeld As DataFieldComboBoxEntry = Entries.Item(indexEntries)
                        If (String.IsNullOrEmpty(combifeld.IndexedValue)) Then
                            Entries.Remove(combifeld)
                        End If
                    Next
                End If

                ' Neuen Eintrag erstellen
                Dim insertAt As Integer = 0
                Dim newEntry As DataFieldComboBoxEntry = New DataFieldComboBoxEntry With {.IndexedKey = currentValue, .IndexedNormalizedKey = If(currentValue IsNot Nothing, currentValue.ToLowerInvariant, Nothing), .IndexedValue = decode, .IndexedValueExt = String.Empty, .IndexedSearch = String.Empty}

                ' Placed after an empty entry at the top, if one is there; otherwise first.
                If (Entries.Count > 0 AndAlso Entries(0).IndexedKey = GetEmptyValueByDataType()) Then ' prüfen ob arbeitsfeld eine leereintrag hat
                    insertAt = insertAt + 1
                End If

                Entries.Insert(insertAt, newEntry)

                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' "0" for Int32, Byte, Number, Int64 and Special, otherwise an empty string; used only to
        ''' recognize an empty entry at the top of the list.
        ''' </summary>
        Private Function GetEmptyValueByDataType() As String
            Dim returnEmptyValue As String = String.Empty
            If (DataType = DataTypeDataRecord.Int32) Or (DataType = DataTypeDataRecord.Byte) Or (DataType = DataTypeDataRecord.Number) Or (DataType = DataTypeDataRecord.Int64) Or (DataType = DataTypeDataRecord.Special) Then
                returnEmptyValue = "0"
            End If
            Return returnEmptyValue
        End Function

        Public Overrides Sub ClearErrorsAndWarnings()
            MyBase.ClearErrorsAndWarnings()
            ' The base clear does not cover NormalizedValue, so its error state is reported
            ' separately.
            RaiseErrorsChanged("NormalizedValue") '-- Reset Error state in UI
        End Sub

        ''' <summary>
        ''' For NormalizedValue, first sets Value to the original-case key of the matching entry.
        ''' Outside a dialog refresh, the checks run in order: field input, validation expression,
        ''' async message. The first non-empty message wins.
        ''' </summary>
        Protected Overrides Function Validate(ByVal propertyName As String) As String
            Dim errorMessage As String = ""
            Select Case propertyName
                Case "NormalizedValue"
                    Dim correctValueOfNormalizedValue As DataFieldComboBoxEntry = Entries.Where(Function(i) i.IndexedNormalizedKey = Me.NormalizedValue).FirstOrDefault
                    If correctValueOfNormalizedValue IsNot Nothing Then
                        Me.Value = correctValueOfNormalizedValue.IndexedKey
                    End If

                    If IsDialogRefresh = False Then
                        If errorMessage = "" Then
                            If (_metadataField IsNot Nothing) Then
                                errorMessage = _metadataField.ValidateInput(Me.NormalizedValue, False)
                            End If
                        End If


                        If errorMessage = "" Then
                            errorMessage = ExecuteValidationExpression()
                        End If

                        If errorMessage = "" Then
                            errorMessage = If(Me.ErrorMessageAsync IsNot Nothing, Me.ErrorMessageAsync, "")
                        End If
                    End If
            End Select

            If (String.IsNullOrEmpty(errorMessage) = False) Then
                ' Every non-empty message is logged with the field name before it is returned.
                TraceLog.Logger.Information("Validierungsmeldung ='" + (errorMessage).Trim() + "' für Datenfeld '" + Me.Name + "'.")
            End If

            Return errorMessage
        End Function

    End Class

End Namespace
