' Builds and refreshes the list part's primary and secondary button bars from the presenter's
' function metadata. It also computes total summaries for server-mode lists and handles the grid's
' inline-editor lifecycle. ArrangeButtonBar fills both bars, and UpdateButtonBar later
' re-evaluates each button's enabled, hidden and tooltip state from the current selection. The
' editor handlers share _currentValue: OnShowingEditor clears it and decides whether editing may
' start, and OnShownEditor records the starting value. OnHiddenEditor and OnEditorPopupClosed then
' give the old and new values to the view model and put the old value back if it is rejected.
Option Strict On
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports DevExpress.Data
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.RealTimeData.Common


Namespace PartControls.List.View
  Partial Friend Class ListPartView
    Inherits UserControl
    Implements IDisposable, IListPartView

#Region " Constants "

    ''' <summary>
    ''' Summary item tag that, like TagAll, makes CalcCustomSummary read the value from the items
    ''' source's total line instead of summing the selection.
    ''' </summary>
    Private Const TagInfo As String = "Info"

#End Region

#Region " Fields "

#End Region


    ''' <summary>
    ''' The secondary bar receives the non-primary functions plus the configuration submenu, and the
    ''' primary bar receives the primary buttons; UpdateButtonBar refreshes both.
    ''' </summary>
    Friend WithEvents SecondaryButtonBar As [Shared].Controls.ButtonBar2.ButtonBar
    Friend WithEvents PrimaryButtonBar As [Shared].Controls.ButtonBar2.PrimaryButtonBar

#Region "Button bar"
    ''' <summary>
    ''' Both bar view models get the list view model as parent before any buttons are arranged.
    ''' Functions flagged IsPrimaryButton are left out of the set given to the secondary bar, while
    ''' the primary bar is arranged from the full, unfiltered function set.
    ''' </summary>
    Private Sub ArrangeButtonBar()

      SecondaryButtonBar.ViewModel.ParentViewModel = ViewModel
      PrimaryButtonBar.ViewModel.ParentViewModel = ViewModel

      Dim keyValue As String

      ' A new FunctionSet with its own Functions collection is filled, so filtering out primary
      ' buttons leaves the presenter's metadata unchanged.
      Dim tmpFunctionSet As New FunctionSet
      tmpFunctionSet.Functions = New Functions

      If _presenter.MyMetadata.FunctionSet IsNot Nothing _
          AndAlso _presenter.MyMetadata.FunctionSet.Functions IsNot Nothing Then
        For Each tmpFunction As [Function] In _presenter.MyMetadata.FunctionSet.Functions
          If tmpFunction.IsPrimaryButton Then
            Continue For
          End If
          tmpFunctionSet.Functions.Add(tmpFunction)
        Next
      End If

      ' The key falls back to the metadata's own KeyValue when there is no function set or its
      ' KeyValue is empty. For example, a function set whose KeyValue is "" uses the metadata key.
      If _presenter.MyMetadata.FunctionSet Is Nothing OrElse String.IsNullOrEmpty(_presenter.MyMetadata.FunctionSet.KeyValue) Then
        keyValue = _presenter.MyMetadata.KeyValue
      Else
        keyValue = _presenter.MyMetadata.FunctionSet.KeyValue
      End If
      PartHelper.ArrangeSecondaryButtons(_presenter.Host, keyValue, tmpFunctionSet, SelectionState, SecondaryButtonBar, True)
      ' The flags are combined with Or, so the configuration entries appear as one submenu holding
      ' both the button-definition and list-configuration items.
      PartHelper.AddConfigItems(_presenter.Host,
                     SecondaryButtonBar,
                     keyValue,
                     _presenter.MyMetadata.FunctionSet,
                     PartHelper.ConfigItemsFunctionFlags.AsSubMenu _
                     Or PartHelper.ConfigItemsFunctionFlags.AddButtonDefinitionMenu _
                     Or PartHelper.ConfigItemsFunctionFlags.AddListConfiguration)

      PartHelper.ArrangePrimaryButtons(_presenter.Host, _presenter.MyMetadata.FunctionSet, SelectionState, PrimaryButtonBar)

    End Sub

    ''' <summary>
    ''' Returns at once while _suppressUpdateButtonBar is set. Selected rows and key fields are read
    ''' once and shared by both bars, and each bar's ParentSelectionState is set after its buttons
    ''' are updated. When the view model has a data-edit parent, the presenter is asked to raise an
    ''' event so that parent can refresh its own bar.
    ''' </summary>
    Private Sub UpdateButtonBar()
      If _suppressUpdateButtonBar.IsSet Then
        Return
      End If

      Dim selectedItems = GetSelectedRows()
      Dim keyFields = GetKeyFields()


      UpdateButtonBar(keyFields, selectedItems, SecondaryButtonBar.ViewModel.Buttons, False)

      SecondaryButtonBar.ParentSelectionState = SelectionState

      UpdateButtonBar(keyFields, selectedItems, PrimaryButtonBar.ViewModel.Buttons, True)

      PrimaryButtonBar.ParentSelectionState = SelectionState

      If _presenter IsNot Nothing AndAlso ViewModel.HasDataEditParent Then
        _presenter.RaiseShouldParentUpdateButtonBar(New EventArgs())
      End If

    End Sub

    ''' <summary>
    ''' Each button is matched to a function by its Name. When a function matches,
    ''' PartHelper.ShouldEnableContextMenuItem decides the enabled, hidden and tooltip state. A
    ''' button with no matching function keeps that state but still gets its list-configuration
    ''' title and a refresh. Only secondary buttons recurse into SubButtons, so nested menus at any
    ''' depth are updated there.
    ''' </summary>
    Private Sub UpdateButtonBar(keyFields As List(Of String),
                                selectedItems As List(Of Row),
                                buttons As List(Of [Shared].Controls.ButtonBar2.Button),
                                isPrimary As Boolean)
      If buttons Is Nothing Then
        Return
      End If
      If buttons.Count = 0 Then
        Return
      End If

      Dim tmpfunc As [Function]

      For Each tmpbtn As [Shared].Controls.ButtonBar2.Button In buttons
        If tmpbtn Is Nothing Then
          Continue For
        End If
        ' Reset on each pass so a function found for the previous button is never applied to this
        ' one.
        tmpfunc = Nothing
        If _presenter IsNot Nothing AndAlso _presenter.MyMetadata IsNot Nothing AndAlso
            _presenter.MyMetadata.FunctionSet IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet.Functions IsNot Nothing Then
          tmpfunc = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(tmpbtn.Name)
        End If

        If tmpfunc IsNot Nothing Then
          Dim hide As Boolean = False
          ' These start as visible with no tooltip, are handed to ShouldEnableContextMenuItem, and
          ' are copied onto the button afterwards.
          Dim deactivationTooltip As String = String.Empty

          Dim isenabled = PartHelper.ShouldEnableContextMenuItem(_presenter.MyMetadata.Fields,
                                                      _presenter.MyMetadata.FunctionSet.Functions,
                                                      tmpfunc,
                                                      keyFields,
                                                      selectedItems,
                                                      SelectionState,
                                                      Enumerations.PartType.List,
                                                      _presenter.MyMetadata.FunctionSetActivationList,
                                                      hide,
                                                      deactivationTooltip,
                                                      False)

          tmpbtn.IsEnabledManual = isenabled
          tmpbtn.IsHidden = hide
          tmpbtn.DeactivationTooltip = deactivationTooltip

        End If


        ' Whether the search control is shown is read from the control's actual Visibility, not
        ' from the view model.
        UpdateListConfigButtons(tmpbtn, SearchControl.Visibility = Visibility.Visible)
        If isPrimary Then
          PrimaryButtonBar.RefreshByModel(tmpbtn)
        Else
          SecondaryButtonBar.RefreshByModel(tmpbtn)
          If tmpbtn.SubButtons IsNot Nothing Then
            UpdateButtonBar(keyFields, selectedItems, tmpbtn.SubButtons, False)
          End If
        End If

      Next

    End Sub

    ''' <summary>
    ''' Only buttons with one of the five names below are changed; all other buttons pass through
    ''' untouched. Title and ButtonTitle get the same text, naming the action a click would take.
    ''' For example, while the column chooser is visible the title becomes the hide text. The group
    ''' panel, total summary and search buttons are hidden entirely when the view model does not
    ''' allow that feature.
    ''' </summary>
    Friend Sub UpdateListConfigButtons(modelButton As [Shared].Controls.ButtonBar2.Button, searchCtlVisible As Boolean)
      If ViewModel Is Nothing Then
        Exit Sub
      End If

      If modelButton Is Nothing Then
        Exit Sub
      End If

      Select Case modelButton.Name

        ' Case labels are compared exactly with button names, so this spelling must stay identical
        ' to the name the button carries.
        Case "ListColumnConfigration"
          If ViewModel IsNot Nothing Then
            If ViewModel.IsColumnChooserVisible Then
              modelButton.ButtonTitle = My.Resources.Resources.HideChooseColumns
            Else
              modelButton.ButtonTitle = My.Resources.Resources.ShowChooseColumns
            End If
            modelButton.Title = modelButton.ButtonTitle
          End If

        Case "ShowFilterRow"
          If ViewModel IsNot Nothing Then
            If ViewModel.IsAutoFilterRowVisible Then
              modelButton.ButtonTitle = My.Resources.Resources.HideFilterRow
            Else
              modelButton.ButtonTitle = My.Resources.Resources.ShowFilterRow
            End If
            modelButton.Title = modelButton.ButtonTitle
          End If

        Case "ShowGroupPanel"
          If ViewModel IsNot Nothing Then
            If ViewModel.IsGroupPanelAllowed Then
              If ViewModel.IsGroupPanelVisible Then
                modelButton.ButtonTitle = My.Resources.Resources.HideGroupPanel
              Else
                modelButton.ButtonTitle = My.Resources.Resources.ShowGroupPanel
              End If
              modelButton.Title = modelButton.ButtonTitle
              modelButton.IsHidden = False
            Else
              modelButton.IsHidden = True
            End If
          End If

        Case "ShowTotalSummaries"
          If ViewModel IsNot Nothing Then
            If ViewModel.IsTotalSummaryAllowed Then
              If ViewModel.IsTotalSummaryVisible Then
                modelButton.ButtonTitle = My.Resources.Resources.HideTotalSummaries
              Else
                modelButton.ButtonTitle = My.Resources.Resources.ShowTotalSummaries
              End If
              modelButton.Title = modelButton.ButtonTitle
              modelButton.IsHidden = False
            Else
              modelButton.IsHidden = True
            End If
          End If

        ' Unlike the other cases, the current state comes from the searchCtlVisible argument
        ' rather than from the view model.
        Case "ShowSearchControl"
          If ViewModel IsNot Nothing Then
            If ViewModel.IsSearchContolAllowed Then
              If searchCtlVisible Then
                modelButton.ButtonTitle = My.Resources.Resources.HideSearchControl
              Else
                modelButton.ButtonTitle = My.Resources.Resources.ShowSearchControl
              End If
              modelButton.Title = modelButton.ButtonTitle
              modelButton.IsHidden = False
            Else
              modelButton.IsHidden = True
            End If
          End If

      End Select

    End Sub

#End Region

#Region " Total summary "

    ''' <summary>
    ''' Does nothing while _blockTotalSummary is set or when the grid or view model is missing. For
    ''' other lists the grid recalculates its own summaries. For server-mode lists, each custom
    ''' summary item with a tag is computed here and replaces its line in the column's displayed
    ''' summary text. Exceptions are logged, not rethrown.
    ''' </summary>
    Private Sub UpdateTotalSummary()
      Try
        If _blockTotalSummary Then
          Return
        End If

        If ListGridControl Is Nothing Then
          Return
        End If

        If ViewModel Is Nothing Then
          Return
        End If

        If ViewModel.IsServerModeList Then
          ' Specials om zelf totalen te berekenen.
          For Each c As GridColumn In ListGridControl.Columns
            If Not c.HasTotalSummaries Then
              Continue For
            End If
            If c.TotalSummaryTextInfo Is Nothing Then
              Continue For
            End If
            If c.TotalSummaryTextInfo.InlineSource Is Nothing Then
              Continue For
            End If
            Dim tx = c.TotalSummaryText
            If String.IsNullOrEmpty(tx) Then
              Continue For
            End If
            ' The displayed text holds one line per summary item. Empty lines are dropped so the
            ' indexes line up with the items counted below.
            Dim txSplit = tx.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

            Dim recalculated As Boolean = False
            Dim idx = -1 ' zal bij eerste while verhogen tot 0, wat we verwachten.
            For i As Integer = 0 To c.TotalSummaryTextInfo.InlineSource.Count - 1
              Dim s = c.TotalSummaryTextInfo.InlineSource(i)
              If s Is Nothing Then
                Continue For
              End If
              Dim sdd = TryCast(s.Data, GridSummaryDisplayData)
              If sdd Is Nothing Then
                Continue For
              End If
              If sdd.Item Is Nothing Then
                Continue For
              End If
              idx += 1
              ' Stops when there are more summary items than text lines, so txSplit is never
              ' indexed past its end.
              If idx > txSplit.Length - 1 Then
                ' zeker weten
                Exit For
              End If

              If sdd.Item.Tag Is Nothing Then
                ' Geen special die we zelf moeten berekenen.
                Continue For
              End If

              ' Only Custom-type items with a tag are recomputed. A Sum item with a tag, for
              ' example, keeps the text the grid produced.
              If sdd.Item.SummaryType <> SummaryItemType.Custom _
              Then
                ' Geen specials. Laat Dx ze doen
                Continue For
              End If

              Dim calculated = CalcCustomSummary(sdd.Item)
              ' The item's own DisplayFormat is applied, so a format of "{0:N2}" with 1234.5
              ' yields 1234.50 with the culture's separators.
              txSplit(idx) = String.Format(sdd.Item.DisplayFormat, calculated)
              recalculated = True
            Next

            ' TotalSummaryText is read-only, so it is written through ColumnBase's non-public
            ' static TotalSummaryTextPropertyKey found by reflection. If that field is absent or
            ' setting it fails, the text silently stays as the grid rendered it. The lines are
            ' joined back with vbCrLf.
            If recalculated Then
              Dim t = GetType(ColumnBase)
              If t IsNot Nothing Then
                Try
                  Dim pk = t.GetField("TotalSummaryTextPropertyKey",
                                      Reflection.BindingFlags.NonPublic _
                                      Or Reflection.BindingFlags.Static)
                  If pk IsNot Nothing Then
                    Dim val = pk.GetValue(Nothing)
                    If val IsNot Nothing Then
                      c.SetValue(CType(val, DependencyPropertyKey), String.Join(vbCrLf, txSplit))
                    End If
                  End If
                Catch ex As Exception
                  'Swallow
                End Try
              End If

            End If
          Next
        Else
          ListGridControl.UpdateTotalSummary()
        End If

      Catch ex As Exception
        TraceLog.Logger.LogError(ex, "UpdateTotalSummary")
      End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the item has no field name, no matching column, no tag, or a tag not
    ''' handled below. TagAll and TagInfo read the field from the items source's TotalLine, giving 0
    ''' when there is no source or total line. TagSelected sums the selected rows' cell values,
    ''' typed by the column's FieldType.
    ''' </summary>
    Private Function CalcCustomSummary(summaryItem As SummaryItemBase) As Object
      If summaryItem Is Nothing Then
        Return Nothing
      End If

      If String.IsNullOrEmpty(summaryItem.FieldName) Then
        Return Nothing
      End If
      Dim col As GridColumnBase = ListGridControl.Columns.GetColumnByFieldName(summaryItem.FieldName)

      If col Is Nothing Then
        Return Nothing
      End If

      If summaryItem Is Nothing OrElse summaryItem.Tag Is Nothing Then
        Return Nothing
      End If

      Dim myFieldName = summaryItem.FieldName

      Select Case summaryItem.Tag.ToString

        Case TagAll, TagInfo

          If Not (ViewModel.ItemsSource Is Nothing) _
             AndAlso Not (ViewModel.ItemsSource.TotalLine Is Nothing) Then

            Return ViewModel.ItemsSource.TotalLine(myFieldName)
          Else
            Return 0
          End If

        Case TagSelected

          Dim sumValueInteger As Long = 0
          Dim sumValueDecimal As Decimal = 0
          Dim sumValueDouble As Double = 0
          Dim selectedIndices = ListGridControl.GetSelectedRowHandles

          ' Row handles below zero and empty cells are skipped. Only Integer, Decimal and Double
          ' columns add anything, so any other field type ends with a Long 0.
          For Each index As Integer In selectedIndices
            If index >= 0 Then
              Dim rowValue = ListGridControl.GetCellValue(index, myFieldName)
              If rowValue Is Nothing Then
                Continue For
              End If
              If col.FieldType Is GetType(Integer) Then
                sumValueInteger += CInt(rowValue)
              ElseIf col.FieldType Is GetType(Decimal) Then
                sumValueDecimal += CDec(rowValue)
              ElseIf col.FieldType Is GetType(Double) Then
                sumValueDouble += CDbl(rowValue)
              End If
            End If
          Next

          ' The result type follows the column type. For example, selected Integer cells holding 3
          ' and 4 return the Long 7, and Decimal cells return a Decimal sum.
          If col.FieldType Is GetType(Decimal) Then
            Return sumValueDecimal
          ElseIf col.FieldType Is GetType(Double) Then
            Return sumValueDouble
          Else
            Return sumValueInteger
          End If

      End Select

      Return Nothing
    End Function

    ''' <summary>
    ''' Each handler is removed before it is added, so calling this twice never registers a handler
    ''' twice. The mouse-down handler is added with handledEventsToo True, so it still runs after
    ''' the grid marks the event handled. DisplaySettingsChanged is a static system event and must
    ''' be detached in UnregisterEventHandlers, or the event keeps this view referenced.
    ''' </summary>
    Private Sub RegisterEventHandlers()
      ListGridControl.RemoveHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown))
      ListGridControl.AddHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown), True)
      RemoveHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged
      AddHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged

      If _controlCenterGrid IsNot Nothing Then
        Mouse.RemoveMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
        Mouse.AddMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
      End If
    End Sub

    ''' <summary>
    ''' Caps the grid's height at the virtual screen height whenever the display configuration
    ''' changes.
    ''' </summary>
    Private Sub OnDisplaySettingsChanged(sender As Object, e As EventArgs)
      ListGridControl.MaxHeight = SystemParameters.VirtualScreenHeight
    End Sub

    ''' <summary>
    ''' Mirrors RegisterEventHandlers and also detaches the total summary CollectionChanged handler
    ''' when the flag says it is attached. The flag is cleared so a later attachment is tracked
    ''' again.
    ''' </summary>
    Private Sub UnregisterEventHandlers()
      RemoveHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf OnDisplaySettingsChanged
      ListGridControl.RemoveHandler(UIElement.MouseLeftButtonDownEvent, New MouseButtonEventHandler(AddressOf OnListMouseLeftButtonDown))
      If _controlCenterGrid IsNot Nothing Then
        Mouse.RemoveMouseUpHandler(_controlCenterGrid, AddressOf Mouse_MouseUpEvent)
      End If

      If _totalSummaryCollectionChangedAttached Then
        RemoveHandler ListGridControl.TotalSummary.CollectionChanged, AddressOf OnListTotalSummaryCollectionChanged
        _totalSummaryCollectionChangedAttached = False
      End If
    End Sub

#End Region

#Region "Inline editstuff"

    ''' <summary>
    ''' Cancels editing unless the column name resolves and the column view model is not read-only.
    ''' The list view model must allow editing and have its edit data loaded. The row must be the
    ''' very Row instance selected in the view model, and FillColumDataField must succeed.
    ''' _wasEditorRejected becomes True only in the postponed cases (data not loaded, row mismatch,
    ''' fill failure), not in the read-only cases. _currentValue is cleared first so a value from an
    ''' earlier edit is never reused.
    ''' </summary>
    Private Sub OnShowingEditor(
        sender As Object,
        e As ShowingEditorEventArgs)
      Try
        _wasEditorRejected = False
        _currentValue = Nothing

        ' A row with this handle leaves before any check, so the editor is allowed to open without
        ' cancelling.
        If e.RowHandle = -999997 Then
          Exit Sub
        End If

        Dim colName As String = GetColumnName(e.Column)
        If String.IsNullOrEmpty(colName) Then
          TraceLog.Logger.LogVerbose("ShowingEditor: Failed to get column name.")
          e.Cancel = True
          Exit Sub
        End If

        Dim columnData As ListColumnViewModel = TryCast(e.Column.DataContext, ListColumnViewModel)

        If columnData Is Nothing OrElse columnData.IsReadOnly Then
          TraceLog.Logger.LogVerbose("ShowingEditor: Column.DataContext is empty or readonly.")
          e.Cancel = True
          Exit Sub
        End If

        If ViewModel Is Nothing OrElse Not ViewModel.IsEditingAllowed Then
          TraceLog.Logger.LogVerbose("ShowingEditor: List ViewModel is empty or readonly.")
          e.Cancel = True
          Exit Sub
        End If

        If Not ViewModel.IsEditDataLoaded Then
          TraceLog.Logger.LogVerbose("ShowingEditor postponed: Data is not loaded")
          e.Cancel = True
          _wasEditorRejected = True
          Exit Sub
        End If

        Dim currentRow As Row = TryCast(e.Row, Row)
        If currentRow Is Nothing Then
          TraceLog.Logger.LogVerbose("ShowingEditor postponed: Editor Row is not a RowDataContainer")
          e.Cancel = True
          _wasEditorRejected = True
          Exit Sub
        End If


        ' ReferenceEquals requires the same object instance; an equal but separate Row still
        ' postpones the editor.
        If Not ReferenceEquals(currentRow, ViewModel.SelectedItem) Then
          TraceLog.Logger.LogVerbose("ShowingEditor postponed: Editor Row and Selected Item are not equal.")
          e.Cancel = True
          _wasEditorRejected = True
          Exit Sub
        End If

        Dim result As Boolean
        ' FillColumDataField reports success through result; a failure cancels the editor and
        ' marks it rejected.
        ViewModel.FillColumDataField(columnData, result)
        If Not result Then
          e.Cancel = True
          _wasEditorRejected = True
          Exit Sub
        End If
        _wasEditorRejected = False

      Catch ex As Exception
        e.Cancel = True
        TraceLog.Logger.LogError(ex, "OnShowingEditor")
      End Try
    End Sub

    ''' <summary>
    ''' For a ButtonEdit on row handle -999997, binds its NullValueButtonPlacement to its own
    ''' EditValue through the ClearButtonPlacementConvertor resource. After the same guards as
    ''' OnShowingEditor, it records the editor's starting value in _currentValue, using ValueObject
    ''' for a RichtextEdit. A failed guard marks the event handled and leaves _currentValue as
    ''' Nothing.
    ''' </summary>
    Private Sub OnShownEditor(
        sender As Object,
        e As EditorEventArgs)

      Try

        If TypeOf e.Editor Is ButtonEdit AndAlso
           e.RowHandle = -999997 Then
          ' RelativeSource Self makes the editor itself the binding source, so the button
          ' placement follows the editor's own value.
          Dim myBinding As New Binding With {
                .RelativeSource = New RelativeSource(RelativeSourceMode.Self),
                .Path = New PropertyPath("EditValue"),
                .Converter = CType(CType(e.Editor, ButtonEdit).FindResource("ClearButtonPlacementConvertor"), IValueConverter)
              }
          e.Editor.SetBinding(ButtonEdit.NullValueButtonPlacementProperty, myBinding)
        End If


        Dim colName As String = GetColumnName(e.Column)
        If String.IsNullOrEmpty(colName) Then
          e.Handled = True
          Exit Sub
        End If

        Dim currentRow As Row = TryCast(e.Row, Row)
        If currentRow Is Nothing Then
          e.Handled = True
          Exit Sub
        End If

        If ViewModel Is Nothing Then
          e.Handled = True
          Exit Sub
        End If

        If Not ViewModel.IsEditingAllowed Then
          e.Handled = True
          Exit Sub
        End If

        If Not ViewModel.IsEditDataLoaded Then
          e.Handled = True
          Exit Sub
        End If

        Dim richTextEditor As [Shared].Controls.RichtextEdit = TryCast(e.Editor, [Shared].Controls.RichtextEdit)

        If richTextEditor Is Nothing Then
          _currentValue = e.Editor.EditValue
        Else
          _currentValue = richTextEditor.ValueObject
        End If

      Catch ex As Exception
        TraceLog.Logger.LogError(ex, "OnShownEditor")
        e.Handled = True
      End Try

    End Sub

    ''' <summary>
    ''' Reads the editor's final value, using ValueObject for a RichtextEdit. UpdateDataEditFields
    ''' receives the column view model, the value captured in OnShownEditor and the new value. If it
    ''' reports failure, the captured value is written back into the editor. The Finally block
    ''' clears _currentValue on every exit, including the early Exit Sub paths and exceptions.
    ''' </summary>
    Private Sub OnHiddenEditor(
        sender As Object,
        e As EditorEventArgs)
      Try
        Dim colName As String = GetColumnName(e.Column)
        If String.IsNullOrEmpty(colName) Then
          Exit Sub
        End If

        Dim currentRow As Row = TryCast(e.Row, Row)
        If currentRow Is Nothing Then
          Exit Sub
        End If

        If ViewModel Is Nothing Then
          Exit Sub
        End If

        If Not ViewModel.IsEditingAllowed Then
          Exit Sub
        End If

        If e.Editor Is Nothing Then
          Exit Sub
        End If

        Dim newValue As Object
        Dim richTextEditor As [Shared].Controls.RichtextEdit = TryCast(e.Editor, [Shared].Controls.RichtextEdit)


        If richTextEditor Is Nothing Then
          newValue = e.Editor.EditValue
        Else
          newValue = richTextEditor.ValueObject
        End If

        Dim result As Boolean
        ' TryCast gives Nothing when the column's DataContext is not a ListColumnViewModel, and
        ' that Nothing is passed on unchanged.
        ViewModel.UpdateDataEditFields(TryCast(e.Column.DataContext, ListColumnViewModel), _
                          _currentValue, _
                          newValue, result)

        If Not result Then
          ' Zet weer originele Waarde terug
          If richTextEditor Is Nothing Then
            e.Editor.EditValue = _currentValue
          Else
            richTextEditor.ValueObject = _currentValue
          End If
        End If
        Return

      Catch ex As Exception
        TraceLog.Logger.LogError(ex, "OnHiddenEditor")
      Finally
        _currentValue = Nothing
      End Try

    End Sub

    ''' <summary>
    ''' Acts only on a Normal popup close. The editor value is posted to the grid before the view
    ''' model checks, so it is posted even when editing is not allowed. On success _currentValue
    ''' becomes the popup value, so a later OnHiddenEditor compares against it. On rejection the
    ''' event is marked handled.
    ''' </summary>
    Public Sub OnEditorPopupClosed(sender As Object,
                                 e As ClosePopupEventArgs)
      Try
        If e.CloseMode = PopupCloseMode.Normal Then
          Dim editElement = TryCast(sender, FrameworkElement)
          If editElement IsNot Nothing Then
            Dim editGridCellData As EditGridCellData = TryCast(editElement.DataContext, EditGridCellData)
            If editGridCellData IsNot Nothing Then
              editGridCellData.View.PostEditor()
              If ViewModel Is Nothing Then
                Return
              End If

              If Not ViewModel.IsEditingAllowed Then
                Return
              End If

              Dim result As Boolean
              ViewModel.UpdateDataEditFields(TryCast(editGridCellData.Column.DataContext, ListColumnViewModel), _
                                _currentValue, _
                                e.EditValue, result)

              If result Then
                _currentValue = e.EditValue
              Else
                e.Handled = True
              End If

            End If
          End If
        End If
      Catch ex As Exception
        TraceLog.Logger.LogError(ex, "OnEditorPopupClosed")
      End Try
    End Sub


#End Region

  End Class
End Namespace
