' Builds and maintains the grid's total-summary row, turns selected rows into key-field values,
' runs application functions on them, and saves and restores the grid layout in the part metadata.
' LoadConfig restores the layout first and then calls InitCustomTotalSummaries, so the summary
' items are rebuilt on top of whatever layout was restored. InsertSummaryItem and GetSummayItem
' share the grid's TotalSummary collection and look items up by field name, summary type and tag,
' so an item is reused rather than duplicated. GetKeyFieldValues and KeyFieldValuesAdd map the
' data source's key positions 1 to 9 onto slots 0 to 8 of a KeyFieldValues, and ExecuteFunction
' passes that list to the application function manager.
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Collections.ObjectModel
Imports DevExpress.Xpf.Grid
Imports DevExpress.Data

Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Helper
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Enums
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports DevExpress.Xpf.Core.Serialization

Namespace PartControls.List.View

''' <summary>
''' List part view.
''' </summary>
''' <remarks>This view has to be a usercontrol due to asynchronous closing of windows!</remarks>
Partial Friend Class ListPartView
    Inherits UserControl
    Implements IDisposable
    Implements IListPartView

#Region "consts"

#End Region

#Region "fields"

#End Region

#Region "private methods"

    ''' <summary>
    ''' Rebuilds the custom summary items from the field metadata while leaving Sum items in place.
    ''' It then adds a "selected" summary for each visible Sum item that shows in its own column.
    ''' </summary>
    Private Sub InitCustomTotalSummaries()
        Try
            If (ViewModel Is Nothing) OrElse (ViewModel.IsTotalSummaryAllowed = False) Then
                'nur im Container ausführen
                Exit Sub
            End If

            ' Each prefix is read from the user config under TagTotalSummaries and falls back to
            ' the default constant when the user config has no entry.
            Dim prefixTotal = ApplicationContextProvider.CurrentUserConfig.QueryValueString(TagTotalSummaries, TagTotal, DefaultPrefixAll)
            Dim prefixSelected = ApplicationContextProvider.CurrentUserConfig.QueryValueString(TagTotalSummaries, TagSelected, DefaultPrefixSelected)
            ' All removals and inserts happen inside the view model's initializing scope, which is
            ' disposed even if an exception is thrown.
            Using ViewModel.BeginInitializingTotalSummary
                'daten zurück setzen
                RemoveCustomTotalSummaries(False)

                'total summary
                'optional pro Feld eine Summa anzeigen
                Dim hasFields As Boolean = False
                ' Normal fields get a Sum item with DefaultPrefixSum plus a Custom item tagged
                ' TagAll. Info fields get only a Custom item tagged TagInfo with no prefix. Any
                ' other behaviour adds nothing and does not set hasFields.
                For Each _field In ViewModel.Metadata.Fields
                    'Create custom Summary 
                    Select Case _field.IncludeInTotalLine
                        Case TotalLineFieldBehavior.Normal
                            InsertSummaryItem(_field, DefaultPrefixSum, 0, Global.DevExpress.Data.SummaryItemType.Sum, Nothing)
                            InsertSummaryItem(_field, prefixTotal, 0, SummaryItemType.Custom, TagAll)
                            hasFields = True
                        Case TotalLineFieldBehavior.Info
                            InsertSummaryItem(_field, String.Empty, 0, SummaryItemType.Custom, TagInfo)
                            hasFields = True
                        Case Else
                            'kein summary
                    End Select
                Next

                ' The loop runs over a copy because InsertSummaryItem can add to TotalSummary, and
                ' changing a collection while enumerating it directly would throw. The copy also
                ' holds the Sum items that were just inserted.
                Dim collection As New List(Of GridSummaryItem)(ListGridControl.TotalSummary)

                'zusätzliche Summen löschen
                For Each _sumItem In collection
                    Dim visibleCondition As Integer
                    If _sumItem.Visible AndAlso _sumItem.SummaryType = SummaryItemType.Sum Then
                        visibleCondition = 1 'visibleCondition steht auf 1, wenn Visible =true und SummaryType = Sum ist, sonst auf 0
                    Else
                        visibleCondition = 0
                    End If

                    ' VB turns True into -1 for CInt, so the bitwise test works as a logical AND.
                    ' With visibleCondition 1 and matching names, 1 And -1 = 1 and the branch
                    ' runs. If the names differ, 1 And 0 = 0. With visibleCondition 0, the result
                    ' is always 0.
                    If ((visibleCondition) And (CInt(_sumItem.FieldName = _sumItem.ShowInColumn))) Then
                        ' Sum items whose field is no longer in the metadata, or that have no grid
                        ' column, are skipped without getting a selected summary.
                        Dim _field = ViewModel.Metadata.Fields.TryGetItem(_sumItem.FieldName)
                        If _field Is Nothing Then
                            Continue For
                        Else
                            'is visible?
                            Dim _gridColumn = ListGridControl.Columns.GetColumnByFieldName(_sumItem.FieldName)
                            If _gridColumn Is Nothing Then
                                Continue For
                            End If

                            'nach Sum(s) umbenennen
                            Dim innerSum = GetSummayItem(_sumItem.FieldName, SummaryItemType.Custom, TagSelected)
                            If innerSum Is Nothing Then
                                'nicht anzeigen
                                InsertSummaryItem(_field, prefixSelected, 0, SummaryItemType.Custom, TagSelected)
                            End If
                        End If
                    End If
                Next

                'switch visibillity to active
                If hasFields And Not ViewModel.IsTotalSummaryVisibilitySet Then
                    ' The visibility is forced on only the first time. Once
                    ' IsTotalSummaryVisibilitySet is true, the user's choice is kept.
                    ViewModel.IsTotalSummaryVisible = True 'remains stable
                End If
            End Using

            'der gleiche collection changed eventhandler kann ohne weiteres mehrfach angemeldet werden
            If Not _totalSummaryCollectionChangedAttached Then
                ' The flag keeps the handler to a single subscription even though this method runs
                ' on every LoadConfig.
                AddHandler ListGridControl.TotalSummary.CollectionChanged, AddressOf OnListTotalSummaryCollectionChanged
                _totalSummaryCollectionChangedAttached = True
            End If
        Catch ex As System.Exception
            ' Errors are logged and swallowed, so a failure can leave the summaries partly
            ' rebuilt.
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert totalsummary and add localized caption
    ''' </summary>
    ''' <param name="field"></param>
    ''' <remarks></remarks>
    Private Sub InsertSummaryItem(field As FieldElement, prefix As String, index As Integer, itemType As SummaryItemType, itemTag As String)
        ' When a matching item already exists, it is only made visible again. Its DisplayFormat,
        ' and so its prefix, is left as it was.
        Dim _sumItem = GetSummayItem(field.Name, itemType, itemTag)
        If _sumItem Is Nothing Then
            _sumItem = New GridSummaryItem
            _sumItem.FieldName = field.Name
            _sumItem.SummaryType = itemType
            _sumItem.Alignment = GridSummaryItemAlignment.Default
            _sumItem.ShowInColumn = field.Name
            _sumItem.Tag = itemTag
            _sumItem.Visible = True
            ' The prefix is placed in front of the composite format. For example, a Decimal field
            ' with two places gets prefix & the decimal format string, and any other type gets
            ' prefix & "{0}".
            _sumItem.DisplayFormat = prefix & GetSummaryFormatString(field)

            ' Any index outside 0..Count-1 appends the item. Index 0 on an empty collection also
            ' appends, because Count - 1 is -1 there.
            If (index < 0) Or (index > ListGridControl.TotalSummary.Count - 1) Then
                ListGridControl.TotalSummary.Add(_sumItem)
            Else
                ListGridControl.TotalSummary.Insert(index, _sumItem)
            End If
        Else
            _sumItem.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the first item whose field name matches (case-sensitive) and whose type matches. A
    ''' Nothing tag matches any tag. Otherwise the tags are compared as strings, so a tag of Nothing
    ''' on the item only matches an empty requested tag.
    ''' </summary>
    Private Function GetSummayItem(fieldName As String, summaryType As SummaryItemType, Optional itemTag As Object = Nothing) As GridSummaryItem
        For Each _item In ListGridControl.TotalSummary
            If String.Equals(_item.FieldName, fieldName) Then
                If _item.SummaryType = summaryType Then
                    If itemTag Is Nothing Then
                        Return _item
                    Else
                        If String.Equals(CStr(itemTag), CStr(_item.Tag)) Then
                            Return _item
                        End If
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only Single and Decimal fields get a number format built from DecimalPlaces. Every other
    ''' type is shown with the plain "{0}" placeholder.
    ''' </summary>
    Private Shared Function GetSummaryFormatString(field As FieldElement) As String
        Select Case field.DataType
            Case DataTypeExtended.[Single], DataTypeExtended.Decimal
                Return Global.Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.GetDecimalFormatString(field.DecimalPlaces, True)
            Case Else
                Return "{0}" 'equivalent to String.Empty or Nothing
        End Select
    End Function

    ''' <summary>
    ''' With removeAll False, only Custom items are removed, so Sum items and any other built-in
    ''' types stay.
    ''' </summary>
    Private Sub RemoveCustomTotalSummaries(removeAll As Boolean)
        Try
            'remove default summary items from gridcontrol collection
            Dim _counter As Integer = ListGridControl.TotalSummary.Count - 1
            Dim _sumItem As GridSummaryItem
            While _counter >= 0
                _sumItem = ListGridControl.TotalSummary(_counter)
                'Alle oder nur default entfernen
                If (removeAll Or (_sumItem.SummaryType = Global.DevExpress.Data.SummaryItemType.Custom)) Then
                    ListGridControl.TotalSummary.RemoveAt(_counter)
                End If
                _counter = _counter - 1
            End While
        Catch ex As System.Exception
            'ignore
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Falls back to the column's Tag when Name is empty. A missing column or a failed string
    ''' conversion of the Tag yields an empty string.
    ''' </summary>
    Private Shared Function GetColumnName(column As GridColumn) As String
        Try
            If column Is Nothing Then
                Return String.Empty
            End If

            Dim _name As String = column.Name
            If String.IsNullOrEmpty(_name) Then
                _name = CStr(column.Tag)
            End If
            Return _name
        Catch ex As System.Exception
            'ignore
            TraceLog.Logger.LogError(ex)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Always returns nine entries in key-position order, with an empty string where a key position
    ''' does not resolve to a known field, so list index i matches key position i + 1.
    ''' </summary>
    Private Function GetKeyFields() As List(Of String)
        Dim _list As New List(Of String)

        For index = 1 To 9
            Dim _name As String = String.Empty
            Dim _field As FieldElement = _presenter.MyMetadata.Fields.TryGetItem(_presenter.MyMetadata.DataSource.GetKeyFieldValue(index))
            If Not IsNothing(_field) Then
                _name = _field.Name
            End If

            _list.Add(_name)
        Next

        Return _list
    End Function

#Region "helpers"

    ''' <summary>
    ''' Returns Nothing, not an empty list, when nothing is selected, there is no view model or
    ''' there is no data source. Callers must handle both cases.
    ''' </summary>
    Private Function GetKeyFieldValues(isMutiselect As Boolean) As List(Of KeyFieldValues)
        If Not IsDataSelected Then
            Return Nothing
        End If

        If ViewModel Is Nothing Then
            Return Nothing
        End If

        If _presenter.MyMetadata.DataSource Is Nothing Then
            Return Nothing
        End If

        Dim _list As New List(Of KeyFieldValues)

        Try
            ' Adds one KeyFieldValues per selected row. If an exception is thrown, the rows
            ' collected so far are still returned.
            For Each _row In GetSelectedRows()
                'this is row index to data source row index
                KeyFieldValuesAdd(_row, _list)
            Next

        Catch ex As System.Exception
            TraceLog.Logger.LogError(ex)
        End Try

        Return _list
    End Function

    ''' <summary>
    ''' Wraps a single row without checking the selection or the data source, so the result always
    ''' holds exactly one entry unless KeyFieldValuesAdd throws.
    ''' </summary>
    Private Function GetKeyFieldValues(row As Row) As List(Of KeyFieldValues)
        Dim _list As New List(Of KeyFieldValues)

        Try
            'this is row index to data source row index
            KeyFieldValuesAdd(row, _list)
        Catch ex As System.Exception
            TraceLog.Logger.LogError(ex)
        End Try

        Return _list
    End Function

    ''' <summary>
    ''' Slot index holds the value for key position index + 1. A slot stays unset when that position
    ''' has no field or the row value is Nothing. An entry is added even if every slot is unset.
    ''' </summary>
    Private Sub KeyFieldValuesAdd(rowView As Row, ByRef result As List(Of KeyFieldValues))
        Dim _field As ListPartField
        Dim _keyFieldValues As New KeyFieldValues

        For index = 0 To 8
            _field = _presenter.MyMetadata.Fields.TryGetItem(_presenter.MyMetadata.DataSource.GetKeyFieldValue(index + 1))
            If _field IsNot Nothing Then

                ' Feldwert holen
                Dim value = rowView.Item(_field.Name)
                If value IsNot Nothing Then

                    If TypeOf value Is IListPartItem Then
                        value = DirectCast(value, IListPartItem)
                    End If

                    ' The raw value is first converted to the field's data type and then formatted
                    ' as text for that type, so the key value carries both the type and its string
                    ' form.
                    _keyFieldValues(index) = New KeyFieldValue(_field.DataType, Global.Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.Format(Global.Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(value, _field.DataType, True), _field.DataType, False))
                End If
            End If
        Next
        result.Add(_keyFieldValues)
    End Sub

#End Region

    ''' <summary>
    ''' Reports handled = False unless exactly one row is selected. In that case the presenter's
    ''' event handlers decide the final value.
    ''' </summary>
    Private Sub AcceptSelectedRow(ByRef handled As Boolean)
        handled = False
        If Not IsDataSelected OrElse SelectionState <> ContextMenuManager.SelectionUnit.SingleSelection Then
            Exit Sub
        End If

        Dim _row As Global.Renlarex.Core.Data.DataContainer = ViewModel.SelectedItem
        _presenter.RaiseAcceptSelectedRow(_row, handled)
    End Sub

    ''' <summary>
    ''' Event adapter that unwraps the Function carried in the event args.
    ''' </summary>
    Private Sub ExecuteFunction(sender As Object, funcArgs As Global.Renlarex.Shared.RealTimeData.Common.EventArgs(Of Global.Renlarex.Shared.RealTimeData.Common.[Function]))
        ExecuteFunction(funcArgs.Value)
    End Sub

    ''' <summary>
    ''' Runs the function in the application with the keys of the selected rows (all of them when
    ''' the function takes a multiple selection), and reloads the list when its call asks for it.
    ''' </summary>
    Private Sub ExecuteFunction(func As Global.Renlarex.Shared.RealTimeData.Common.[Function])
        ' Without a function, function manager or metadata, the call is dropped silently.
        If func Is Nothing OrElse _presenter.AppFunctionManager Is Nothing OrElse _presenter.MyMetadata Is Nothing Then Return
        Dim metadata = _presenter.MyMetadata
        Dim dataSource = metadata.DataSource
        _presenter.AppFunctionManager.CallApplicationFunction(func, metadata.ConfigurationId, dataSource,
                                                              If(dataSource IsNot Nothing, dataSource.Drilldown, Nothing),
                                                              If(dataSource IsNot Nothing, dataSource.NamedParameters, Nothing),
                                                              GetKeyFieldValues(func.IsMultiselectSupported), Nothing, Nothing, Nothing, 0)
        ' The reload is requested after the call returns, and only when the function's call object
        ' asks for an automatic refresh.
        If func.FunctionCall IsNot Nothing AndAlso func.FunctionCall.RefreshAutomatically Then
            _presenter.UpdateRequestFromView()
        End If
    End Sub

#End Region

#Region "public methods"

    ''' <summary>
    ''' Returns the view model's selected items directly. When there is no view model, or reading
    ''' the selection throws, an empty list is returned instead.
    ''' </summary>
    Public Function GetSelectedRows() As List(Of Row) Implements IListPartView.GetSelectedRows
        '#    Erforderliche Übergabe der momentan ausgewählten Zeile
        '#2   Eine Liste mit Zeilenindizes. Es wird, falls noch keine oder keine gültige Zeile selektiert bzw. angezeigt wird, eine leere Liste zurückgegeben.
        '#

        Try
            If ViewModel IsNot Nothing Then
                Return ViewModel.SelectedItems
            End If
        Catch ex As System.Exception
            TraceLog.Logger.LogError(ex)
        End Try

        Return New List(Of Row)
    End Function

#End Region

#Region "legacy support"

    ''' <summary>
    ''' The visible fields are ordered by Position. For example, with FrozenColumnCount 2 and
    ''' visible fields A, B and C at positions 1, 2 and 3, only A and B are frozen.
    ''' </summary>
    Private Function IsFrozen(fieldName As String) As Boolean
        'gleiche Funktion wie ColumnChooserRibbonGroup.IsFrozen

        Dim _frozenFields As List(Of ListPartField) = _presenter.MyMetadata.Fields _
            .Where(Function(c) c.Visibility = Enumerations.Visibility.Visible) _
            .OrderBy(Function(c) c.Position).ToList

        If (_frozenFields.Count >= _presenter.MyMetadata.FrozenColumnCount) Then
            ' Only the first FrozenColumnCount visible fields, ordered by ColumnIndex, count as
            ' frozen. When there are fewer visible fields than that count, every field is
            ' reported as not frozen.
            For index As Int32 = 0 To _presenter.MyMetadata.FrozenColumnCount - 1
                If String.Equals(_frozenFields(index).Name, fieldName) Then
                    Return True
                End If
            Next
        End If

        ' Nothing in a Boolean function evaluates to False.
        Return Nothing
    End Function

#End Region

#Region "Titel und Tooltips"

    ''' <summary>
    ''' Returns Nothing unless the field has an active filter whose type is neither None nor
    ''' Unknown. Otherwise it returns a single-line TextBlock that trims overflow with an ellipsis
    ''' and uses the theme's zoomed font size.
    ''' </summary>
    Private Function CreateFilterTooltip([field] As ListPartField) As Object
        'gleiche Funktion wie ColumnChooserRibbonGroup.CreateFilterTooltip
        Dim _textBlock As TextBlock = Nothing
        If [field] IsNot Nothing AndAlso [field].IsFilterActive AndAlso [field].FilterType <> FilterType.None And [field].FilterType <> FilterType.Unknown Then
            _textBlock = New TextBlock
            _textBlock.FontSize = Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Zoom.FontSize
            _textBlock.TextWrapping = TextWrapping.NoWrap
            _textBlock.TextTrimming = TextTrimming.CharacterEllipsis
            _textBlock.Text = FilterHelper.CreateSingleFilterTooltip(_operatorsComplete, [field])
        End If
        Return _textBlock
    End Function

#End Region

#Region "update"

    ''' <summary>
    ''' Marks the metadata as changed before the update, so the next SaveConfig writes the layout
    ''' even if the serialized text is unchanged.
    ''' </summary>
    Private Sub UpdateView()
        _presenter.MyMetadata.HasChanges = True

        ' Dispatcher.Invoke is synchronous: the caller blocks until UpdateRequestFromView has run
        ' on the view's UI thread.
        Me.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal, New UpdateViewDispatcherCallback(AddressOf UpdateViewDispatcher))
    End Sub

    Private Delegate Sub UpdateViewDispatcherCallback()
    
    Private Sub UpdateViewDispatcher()
        _presenter.UpdateRequestFromView()
    End Sub

#End Region

#Region "config persistence"

    ''' <summary>
    ''' Persists column infos and the serialized grid layout into the metadata. ConfigString and
    ''' HasChanges are only written, never cleared, here.
    ''' </summary>
    Friend Sub SaveConfig()
        Try
            'Gar nicht ausführen, sonst wird die sichtbarkeit im teil überschrieben
            If Not _loadedEventExecuted Then Exit Sub
            If ViewModel Is Nothing Then Exit Sub
            If ViewModel.Metadata Is Nothing Then Exit Sub

            ' Column infos are saved before the layout is serialized, and they are saved even when
            ' the layout comparison later finds no change.
            ViewModel.SaveColumnInfos()

            Try
                Using _stream As New MemoryStream
                    ListGridControl.SaveLayoutToStream(_stream)
                    ' Writing leaves the stream position at the end, so it is rewound before
                    ' reading the layout back as UTF-8 text.
                    _stream.Seek(0, SeekOrigin.Begin)
                    Dim _reader As New StreamReader(_stream, Encoding.UTF8)
                    Dim _serializedLayout As String = _reader.ReadToEnd()

                    ' Once HasChanges is true, the layout is always copied. Otherwise it is copied
                    ' only when the text differs from the stored ConfigString.
                    If ViewModel.Metadata.HasChanges OrElse Not String.Equals(_serializedLayout, ViewModel.Metadata.ConfigString) Then
                        ViewModel.Metadata.ConfigString = _serializedLayout
                        ViewModel.Metadata.HasChanges = True
                    End If
                End Using

                ' The AllowProperty handlers are removed after every save, so layout serialization
                ' that runs later no longer reaches Column_OnAllowProperty for these columns.
                If _columnsWithEvents IsNot Nothing AndAlso _columnsWithEvents.Count > 0 Then
                    'Kümmern um das Entfernen der Events, sonst bleibt das View im Speicher
                    For Each _column In _columnsWithEvents
                        _column.RemoveHandler(DXSerializer.AllowPropertyEvent, New AllowPropertyEventHandler(AddressOf Column_OnAllowProperty))
                    Next
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' The rethrow reaches the outer handler, so the error is logged twice and then
                ' swallowed. SaveConfig never throws to its caller.
                Throw
            End Try
        Catch ex As System.Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the grid layout from ConfigString and then rebuilds the total summaries. Button bar
    ''' updates are suppressed throughout and run once at the end.
    ''' </summary>
    Public Sub LoadConfig()
        Try
            If ViewModel Is Nothing Then Exit Sub
            If ViewModel.Metadata Is Nothing Then Exit Sub

            Using _suppressUpdateButtonBar.EnterWithUnsafeDisposable
                ' The auto filter row setting is captured before the restore, which may overwrite
                ' it, so it can be put back when the view model ignores the saved setting.
                Dim _autoFilterRowVisible = ViewModel.IsAutoFilterRowVisible
                Using _init = BeginInitialize()
                    Dim timeStamp As Long = Global.Renlarex.Core.Diagnostics.HighResolutionTimer.Now()
                    If Not String.IsNullOrWhiteSpace(ViewModel.Metadata.ConfigString) Then
                        ' The text is encoded as UTF-8 to match the encoding SaveConfig used when
                        ' reading the layout.
                        Using _stream As New MemoryStream(Encoding.UTF8.GetBytes(ViewModel.Metadata.ConfigString))
                            _stream.Seek(0, SeekOrigin.Begin)
                            ListGridControl.RestoreLayoutFromStream(_stream)
                        End Using
                    End If
                    ' The elapsed time since timeStamp is logged with the part key, and the
                    ' message notes when no configuration was stored.
                    TraceLog.Logger.LogTime(NameOf(ListPartView) + "_LoadConfig", timeStamp, $"Part='{ViewModel.Metadata.KeyValue}'" + If(String.IsNullOrWhiteSpace(ViewModel.Metadata.ConfigString), " - Keine Konfiguration vorhanden", ""))
                    If ViewModel.IgnoreAutoFilterVisibilityFromConfig Then
                        ViewModel.IsAutoFilterRowVisible = _autoFilterRowVisible
                    End If
                    ' The summaries are rebuilt after the restore, so Custom items that came from
                    ' the saved layout are replaced by ones matching the current metadata.
                    InitCustomTotalSummaries()

                    ' In server mode, grouping and the group panel are turned off even if the
                    ' restored layout had them.
                    If ViewModel.IsServerModeList Then
                        If ListGridControl.GroupCount > 0 Then
                            ListGridControl.ClearGrouping()
                        End If
                        If ListTableView.ShowGroupPanel Then
                            ListTableView.ShowGroupPanel = False
                        End If
                    End If

                End Using

                Dim _searchVisibility As Windows.Visibility = Windows.Visibility.Collapsed

                If ViewModel.ShowSearchControl Then
                    _searchVisibility = Visibility.Visible
                End If

                ' When the list sits inside a data edit parent, the parent is asked to show or
                ' hide its search control, and this view's own SearchControl is left unchanged.
                If ViewModel.HasDataEditParent Then
                    _presenter.RaiseShouldParentShowSearchControl(New VisibilityEventArgs() With {.NewVisibility = _searchVisibility})
                Else
                    SearchControl.Visibility = _searchVisibility
                End If

                SearchControl.ShowCloseButton = False
            End Using

            ' Called after the suppression scope ends, so the button bar refreshes once with the
            ' final state.
            UpdateButtonBar()
        Catch ex As System.Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub
#End Region

#Region "filtervorlagen"

    ''' <summary>
    ''' A missing field is logged as an error and no configurator is created.
    ''' </summary>
    Private Sub ShowTrafficLightConfigurationDialog([field] As ListPartField)
        If [field] Is Nothing Then
            TraceLog.Logger.Error("invalid parameter 'field'.")
            Return
        End If

        Dim _configurator As New [Shared].Dialogs.TrafficLightConfiguration.TrafficLightConfigurator(_presenter, [field])
        ' The configurator is kept alive only through this subscription, and the handler removes
        ' the subscription again on the first BeforeUpdatePart.
        AddHandler _configurator.BeforeUpdatePart, AddressOf OnTrafficLightConfiguratorBeforeUpdatePart
    End Sub

    ''' <summary>
    ''' On the first event it unsubscribes. It cancels when the event has no field. When a traffic
    ''' light valuation is set, it reapplies the format condition locally and cancels. With
    ''' valuation None, Cancel is left unchanged.
    ''' </summary>
    Private Sub OnTrafficLightConfiguratorBeforeUpdatePart(sender As Object, e As [Shared].Dialogs.TrafficLightConfiguration.BeforeUpdatePartEventArgs)
        Dim _configurator = TryCast(sender, [Shared].Dialogs.TrafficLightConfiguration.TrafficLightConfigurator)
        If _configurator Is Nothing Then
            Return
        End If
        RemoveHandler _configurator.BeforeUpdatePart, AddressOf OnTrafficLightConfiguratorBeforeUpdatePart
        If e.Field Is Nothing Then
            e.Cancel = True
        ElseIf e.Field.TrafficLightValuation <> TrafficLightValuation.None Then
            ' The old format condition is removed before the new one is applied, so the field does
            ' not end up with two conditions.
            RemoveFormatCondition(e.Field)
            Dim _fields As ListPartFields = Nothing
            ' ApplyFormatCondition receives Nothing for the field list when the view model or its
            ' metadata is missing.
            If ViewModel IsNot Nothing AndAlso ViewModel.Metadata IsNot Nothing AndAlso ViewModel.Metadata.Fields IsNot Nothing Then
                _fields = ViewModel.Metadata.Fields
            End If
            ApplyFormatCondition(_fields, e.Field)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The presenter's timer is stopped while the control has focus and restarted when the focus
    ''' leaves.
    ''' </summary>
    Private Sub OnUserControlGotFocus(sender As Object, e As RoutedEventArgs)
        _presenter.StopTimer()
    End Sub

    Private Sub OnUserControlLostFocus(sender As Object, e As RoutedEventArgs)
        _presenter.StartTimer()
    End Sub

#End Region

End Class
End Namespace
