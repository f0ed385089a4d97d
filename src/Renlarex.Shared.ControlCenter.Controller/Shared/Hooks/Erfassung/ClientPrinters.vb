' Builds a cached list of printers on first use: two fixed entries plus the installed printers.
' For each listed printer it also caches the paper sources read through PrinterSettings.
' Initialize fills _printers via WritePrinterList, then keys _paperSourcesPrinter by each entry's
' IndexedKey, resolving that name through GetRealPrinterName inside PrinterPaperSourcesList. Each
' of the three public methods runs Initialize while _isInitalized is still False and afterwards
' only reads the cache, so printers added later are not seen by the same instance.
' SetPrinterEntries and SetPaperSourcesEntries refill combobox collections, while
' FilterPaperSourcesEntries turns one printer's sources into NamedParameters.
Imports System.Drawing.Printing

Imports Renlarex.Core.Collections
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common


Namespace [Shared].Hooks.Erfassung
Friend Class ClientPrinters

    ''' <summary>
    ''' Printer entries in display order: the standard-printer and e-mail entries first, then
    ''' installed printers sorted by name. IndexedKey holds the raw name and IndexedValue the shown
    ''' text.
    ''' </summary>
    Private _printers As List(Of DataFieldComboBoxEntry)
    ''' <summary>
    ''' Paper source lists keyed by a printer's IndexedKey, so lookups must use the raw name, not
    ''' the display text that may end in " (Standard)".
    ''' </summary>
    Private _paperSourcesPrinter As Dictionary(Of String, List(Of DataFieldComboBoxEntry))
    Private _parentViewModel As PartViewModelBase
    ''' <summary>
    ''' Guards the lazy load and is set to True only at the end of Initialize.
    ''' </summary>
    Private _isInitalized As Boolean

    Public Sub New(parentViewModel As PartViewModelBase)
        _parentViewModel = parentViewModel
        _isInitalized = False
    End Sub

    Private Sub Initialize()
        WritePrinterList()
        'erzeugt die Dicitaory mit PrinterNAme und den Papermachine/Paperquelle Eintraegen
        ' also eine Auflistung Printername-> Liste der Eintraege für Machine -Paperquelle falls vorhanden
        _paperSourcesPrinter = New Dictionary(Of String, List(Of DataFieldComboBoxEntry))
        Dim paperSource As DataFieldComboBoxEntry
        Dim sourceList As List(Of DataFieldComboBoxEntry)
        For Each paperSource In _printers
            ' The ContainsKey check keeps a repeated IndexedKey from making Dictionary.Add throw;
            ' the list built for the first such entry is kept.
            If Not _paperSourcesPrinter.ContainsKey(paperSource.IndexedKey) Then
                sourceList = PrinterPaperSourcesList(paperSource.IndexedKey)
                _paperSourcesPrinter.Add(paperSource.IndexedKey, sourceList)
            End If
        Next
        _isInitalized = True
    End Sub

    ''' <summary>
    ''' ByRef lets a Nothing collection be replaced by a new one that the caller receives back; the
    ''' entries added are the cached objects from _printers.
    ''' </summary>
    Public Sub SetPrinterEntries(ByRef comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry), withEMailPrinter As Boolean)
        If Not _isInitalized Then
            Initialize()
        End If
        If comboboxEntries Is Nothing Then
            comboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)
        End If
        Dim printer As DataFieldComboBoxEntry
        ' Clear and the adds run inside the SuppressNotifications scope, which End Using closes
        ' even if an Add throws.
        Using comboboxEntries.SuppressNotifications()

            comboboxEntries.Clear()
            For Each printer In _printers
                ' Only the entry whose IndexedKey equals the e-mail printer resource is dropped,
                ' and only when withEMailPrinter is False.
                If withEMailPrinter OrElse printer.IndexedKey <> My.Resources.EmailPrinterValue Then
                    comboboxEntries.Add(printer)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Merges the sources of all printers into one list, keeping the first entry for each
    ''' IndexedValue in dictionary enumeration order. For example, printer A with [standard, Tray1]
    ''' and printer B with [standard, Manual, Tray1] give standard, Tray1, Manual.
    ''' </summary>
    Public Sub SetPaperSourcesEntries(ByRef comboboxEntries As ObservableCollectionEx(Of DataFieldComboBoxEntry))
        'zur schnellen Kontrolle der Liste
        Dim existsPaperSource As List(Of String) = New List(Of String)
        If Not _isInitalized Then
            Initialize()
        End If
        If comboboxEntries Is Nothing Then
            comboboxEntries = New ObservableCollectionEx(Of DataFieldComboBoxEntry)
        End If
        Dim paperSourceList As List(Of DataFieldComboBoxEntry)
        Dim paperSourceKeyPair As KeyValuePair(Of String, List(Of DataFieldComboBoxEntry))
        Dim paperSource As DataFieldComboBoxEntry
        Using comboboxEntries.SuppressNotifications()

            comboboxEntries.Clear()
            For Each paperSourceKeyPair In _paperSourcesPrinter
                paperSourceList = paperSourceKeyPair.Value
                For Each paperSource In paperSourceList
                    If Not existsPaperSource.Contains(paperSource.IndexedValue) Then
                        comboboxEntries.Add(paperSource)
                        existsPaperSource.Add(paperSource.IndexedValue)
                    End If
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty name, before any initialization, and also for a name that is
    ''' not a key of _paperSourcesPrinter, so callers must check for Nothing. Otherwise each source
    ''' becomes a String parameter whose Name and Value are both its IndexedValue, with the standard
    ''' paper source first.
    ''' </summary>
    Public Function FilterPaperSourcesEntries(printerName As String) As NamedParameters
        Dim paperSourceList As List(Of DataFieldComboBoxEntry)
        Dim paperSource As DataFieldComboBoxEntry
        Dim param As NamedParameter
        Dim collection As NamedParameters = Nothing
        If String.IsNullOrEmpty(printerName) Then
            Return collection
        End If
        If Not _isInitalized Then
            Initialize()
        End If
        paperSourceList = Nothing
        If _paperSourcesPrinter.TryGetValue(printerName, paperSourceList) Then
            collection = New NamedParameters
            For Each paperSource In paperSourceList
                param = New NamedParameter()
                param.Name = paperSource.IndexedValue
                param.Value = paperSource.IndexedValue
                param.DataType = Enumerations.DataTypeSimple.String
                collection.Add(param)
            Next
        End If
        Return collection
    End Function

    ''' <summary>
    ''' Builds one printer's source list: the standard paper source entry first, then the printer's
    ''' distinct, non-empty source names in SortedList key order. Setting PrinterName on a fresh
    ''' PrinterSettings is what makes PaperSources report that printer's trays.
    ''' </summary>
    Private Function PrinterPaperSourcesList(printerName As String) As List(Of DataFieldComboBoxEntry)
        Dim combobox As DataFieldComboBoxEntry
        Dim settings As PrinterSettings = New PrinterSettings()
        Dim paperSources As PrinterSettings.PaperSourceCollection
        Dim source As PaperSource
        Dim sourceList As List(Of DataFieldComboBoxEntry) = New List(Of DataFieldComboBoxEntry)
        Dim sortList As SortedList
        Dim entry As DictionaryEntry
        Dim oldSelectedName As String
        oldSelectedName = settings.PrinterName
        If String.IsNullOrEmpty(printerName) Then
            Return Nothing
        End If
        'den realen Namen des Druckers besorgen
        settings.PrinterName = GetRealPrinterName(printerName)
        ' Standardpaerquelle anzeigen
        combobox = New DataFieldComboBoxEntry
        combobox.IndexedValue = My.Resources.StandardPaperSourceValue
        combobox.IndexedKey = My.Resources.StandardPaperSourceValue
        combobox.IndexedNormalizedKey = combobox.IndexedKey?.ToLowerInvariant()
        sourceList.Add(combobox)
        'die Paperquellen in einem alphabetisch sortierten feld speichern
        sortList = New SortedList
        'auf die Collection des Druckers mit den möglichen Papierquellen zugreifen
        paperSources = settings.PaperSources
        For Each source In paperSources
            ' Empty names are skipped, and a name reported twice is kept once, since
            ' SortedList.Add throws on a duplicate key.
            If Not String.IsNullOrEmpty(source.SourceName) And Not sortList.ContainsKey(source.SourceName) Then
                sortList.Add(source.SourceName, source.SourceName)
            End If
        Next
        ' Die Sortierte Liste durcarbeiten
        'dabei min dee Dictionary arbeiten, der garantiert doppelte Einträge verhindert
        For Each entry In sortList
            combobox = New DataFieldComboBoxEntry()
            combobox.IndexedValue = entry.Key.ToString
            combobox.IndexedKey = entry.Key.ToString
            combobox.IndexedNormalizedKey = combobox.IndexedKey?.ToLowerInvariant()
            sourceList.Add(combobox)
        Next
        ' zurücksetzen auf den alten ausgewählten Drucker
        settings.PrinterName = oldSelectedName
        Return sourceList
    End Function

    ''' <summary>
    ''' A name not starting with "&lt;" is returned unchanged. For a name equal to the
    ''' standard-printer resource, each installed printer is selected in turn and the one reporting
    ''' IsDefaultPrinter is returned. Any other "&lt;" name, or no default found, returns the input
    ''' as it came.
    ''' </summary>
    Private Function GetRealPrinterName(printerName As String) As String
        Dim oldSelected, prnName As String
        Dim inst As PrinterSettings
        Dim prinstColl As PrinterSettings.StringCollection
        Dim result As String = printerName
        If String.IsNullOrEmpty(printerName) Then
            Return printerName
        End If
        If Not printerName.StartsWith("<", StringComparison.Ordinal) Then
            Return printerName
        End If
        inst = New PrinterSettings
        oldSelected = inst.PrinterName
        prinstColl = PrinterSettings.InstalledPrinters
        If prinstColl IsNot Nothing Then
            For Each prnName In prinstColl
                inst.PrinterName = prnName
                If printerName.Equals(My.Resources.StandardPrinterValue) AndAlso inst.IsDefaultPrinter Then
                    result = inst.PrinterName
                End If
            Next
        End If
        inst.PrinterName = oldSelected
        Return result
    End Function

    ''' <summary>
    ''' Fills _printers with the two fixed entries, then the installed printers sorted by name.
    ''' Names containing the PDF printer resource text are skipped, compared case-insensitively by
    ''' upper-casing both in the invariant culture. Example: installed Zeta and Alpha, with Alpha
    ''' the default, give standard, e-mail, Alpha shown as "Alpha (Standard)", then Zeta.
    ''' </summary>
    Private Sub WritePrinterList()
        Dim settings As PrinterSettings = New PrinterSettings()
        Dim printerName, oldActivePrinter As String
        Dim combobox As DataFieldComboBoxEntry
        Dim col As PrinterSettings.StringCollection
        Dim sortList As SortedList
        Dim entry As DictionaryEntry
        ' Das klappt nicht wenn DIREKT auf listbox databinding stattfindet
        ' allerdings soll im Databinding eine Liste entstehen, die zur Laufzeit konstant bleien mußhttp://www.codeproject.com/KB/combobox/ComboBoxDataBinding.aspx
        _printers = New List(Of DataFieldComboBoxEntry)
        oldActivePrinter = settings.PrinterName
        'eingeträge für alle Standardeinträge 
        combobox = New DataFieldComboBoxEntry
        combobox.IndexedValue = My.Resources.StandardPrinterValue
        combobox.IndexedKey = My.Resources.StandardPrinterValue
        combobox.IndexedNormalizedKey = combobox.IndexedKey?.ToLowerInvariant()
        _printers.Add(combobox)
        combobox = New DataFieldComboBoxEntry
        combobox.IndexedValue = My.Resources.EmailPrinterValue
        combobox.IndexedKey = My.Resources.EmailPrinterValue
        combobox.IndexedNormalizedKey = combobox.IndexedKey?.ToLowerInvariant()
        _printers.Add(combobox)
        ' drucker dazufüegen
        Col = PrinterSettings.InstalledPrinters
        'die Paperquellen in einem alphabetisch sortierten feld speichern
        sortList = New SortedList
        If Col IsNot Nothing Then
            For Each printerName In Col
                sortList.Add(printerName, printerName)
            Next
            ' Die Sortierte Liste durcarbeiten
            For Each entry In sortList
                If Not entry.Key.ToString().ToUpper(Globalization.CultureInfo.InvariantCulture).Contains(My.Resources.PDFPrinterKey.ToUpper(Globalization.CultureInfo.InvariantCulture)) Then
                    combobox = New DataFieldComboBoxEntry
                    combobox.IndexedValue = entry.Key.ToString
                    combobox.IndexedKey = entry.Key.ToString
                    combobox.IndexedNormalizedKey = combobox.IndexedKey?.ToLowerInvariant()
                    ' Selecting the name on the settings object lets IsDefaultPrinter answer for
                    ' this printer. The suffix goes only on IndexedValue, so IndexedKey stays the
                    ' raw name that PrinterSettings accepts.
                    settings.PrinterName = entry.Key.ToString
                    If settings.IsDefaultPrinter Then
                        combobox.IndexedValue &= " (Standard)"
                    End If
                    _printers.Add(combobox)
                End If
            Next
        End If
        ' Puts back the selection read before the loop.
        settings.PrinterName = oldActivePrinter
    End Sub

End Class
End Namespace
