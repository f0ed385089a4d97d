' Handles the list part's user-interface events: loading and unloading the control, resizing, menu
' and button-bar clicks, keyboard navigation in the grid, building the context menu, keeping total
' summaries in line, and switching between the grid and a notification pane. On load, handlers are
' wired and the configuration is read once, and then either an async refresh starts or the view
' model is marked as loaded. Unloading reverses the wiring and clears the request parameters.
' Context-menu items and most button clicks go through ExecuteMenuFunction, which handles the
' export names itself and otherwise looks up a [Function] in the presenter's metadata. Total
' summary resets are deferred to idle priority behind the _isChangingTotalSummaryCollection flag,
' and they keep the user's configured summary prefixes in step.
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Data
Imports DevExpress.Mvvm
Imports DevExpress.Office.History
Imports DevExpress.Utils
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Docking.Base
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.RichEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View
Imports Renlarex.Shared.ControlCenter.Controller.Services
Imports Renlarex.Shared.ControlCenter.Controller.Services.StateManagers
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Interfaces
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Models
Imports Renlarex.Shared.ControlCenter.Controller.Messaging
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Render
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Wpf.Win8Controls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions
Imports Renlarex.Shared.ControlCenter.Controller.Shared.FlatAppFunctionManager
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Models.GridRowStates
Imports Renlarex.Shared.Wpf.Animations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Utilities
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Transformation
Imports System.Windows.Interop
Imports DevExpress.Xpf.Grid.ServerMode
Imports DevExpress.Xpf.Layout.Core
Imports DevExpress.XtraPrinting
Imports DevExpress.Xpf.Printing
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports System.Windows.Markup
Imports System.ComponentModel
Imports Renlarex.OfficeLine.Shared.Helpers
Imports System.Runtime.Caching

Namespace PartControls.List.View
Partial Class ListPartView
    Inherits UserControl

#Region "Private Members"

    ''' <summary>
    ''' TagAll and TagSelected mark custom summary items in the grid. TagTotalSummaries is the first
    ''' argument of the user-config lookups, and TagTotal or TagSelected is the second.
    ''' </summary>
    Private Const TagAll As String = "All"
    Private Const TagSelected As String = "Selected"
    Private Const TagTotal As String = "Total"
    Private Const TagTotalSummaries As String = "TotalSummaries"

    ''' <summary>
    ''' Fallback prefixes used when the user config holds none. For example, the DisplayFormat
    ''' "Sum(t) = {0:N2}" splits at "{" into "Sum(t) = ", which equals this default, so nothing is
    ''' written back.
    ''' </summary>
    Private Const DefaultPrefixAll As String = "Sum(t) = "
    Private Const DefaultPrefixSelected As String = "Sum(s) = "

#End Region

#Region "events"

    ''' <summary>
    ''' Handlers are registered on every Loaded, matching the unregistering in
    ''' OnUserControlUnloaded. Config loading and the initial data handling happen only the first
    ''' time, and a later Loaded returns before the row animation step.
    ''' </summary>
    Private Sub OnUserControlLoaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnUserControlLoaded"))

        _controlCenterGrid = PartHelper.FindControlCenterGrid(Me)
        RegisterEventHandlers()

        If Not _loadedEventExecuted Then
            LoadConfig()
            ' Integer.MinValue is also the focus value for which the arrow-key branch in
            ' OnListPreviewKeyDown leaves whole-text selections alone.
            ListTableView.FocusedRowHandle = Integer.MinValue
        Else
            Return
        End If

        _loadedEventExecuted = True

        ' Wenn die Liste nicht im Servermode angezeigt wird, müssen wir die Items hier selbst laden.
        If ViewModel IsNot Nothing AndAlso Not ViewModel.IsAsyncServerModeList AndAlso Not ViewModel.ItemsSource.IsLoadingData Then
            ' Reached only for non-server-mode lists whose source is not already loading, so no
            ' second request is started. Data that is already present needs no refresh: selection
            ' changes are suppressed until the user can interact, and then the view model is told
            ' that the view is loaded.
            If ViewModel.ItemsSource.HasDataLoaded Then
                IgnoreSelectionChangesUntilUserInputIsPossible()
                ViewModel.ViewIsLoaded = True
            Else
                ViewModel.ItemsSourceInternal.RefreshAsync()
            End If
        End If

        ' Row animations are turned off temporarily at Render priority. Because later Loaded
        ' events return early, this runs only on the first load.
        DisableRowAnimationTemporaly(DispatcherPriority.Render)
    End Sub

    ''' <summary>
    ''' Clears the view model's request parameters with Nothing, unregisters handlers, drops the
    ''' grid reference and disposes any animation guard still held, so a later Loaded can register
    ''' again without leaving duplicates.
    ''' </summary>
    Private Sub OnUserControlUnloaded(sender As Object, e As RoutedEventArgs)
        If ViewModel IsNot Nothing Then
            ViewModel.UpdateRequestParams(Nothing)
        End If

        ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnUserControlUnloaded"))
        UnregisterEventHandlers()
        _controlCenterGrid = Nothing
        If _disableListRowAnimationGuard IsNot Nothing Then
            _disableListRowAnimationGuard.Dispose()
            _disableListRowAnimationGuard = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Publishes the grid's actual size as MaxSize on the part service registered under the
    ''' presenter's ServiceGuid. This happens even when ViewModel is Nothing; the button bars are
    ''' rearranged only when a view model exists. Errors are logged and not rethrown.
    ''' </summary>
    Private Sub OnUserControlSizeChanged(sender As Object, e As SizeChangedEventArgs)
        Try
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(_presenter.ServiceGuid)
            If service IsNot Nothing Then
                service.MaxSize = New Size(ListGridControl.ActualWidth, ListGridControl.ActualHeight)
            End If

            If ViewModel Is Nothing Then
                Return
            End If
            ArrangeButtonBar()

            UpdateButtonBar()
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked item may sit inside submenus, so up to five parent MenuItem levels are climbed
    ''' to find the owning ContextMenu. That menu is collapsed before the function runs. Errors
    ''' while hiding it are caught on their own, so the function still executes.
    ''' </summary>
    Private Sub OnContextMenuClick(sender As Object, e As RoutedEventArgs)
        If _presenter.AppFunctionManager Is Nothing Then
            TraceLog.Logger.Error("_applicationFunctionManager ist nicht vorhanden.")
            Return
        End If

        Try
            Dim menuItem = DirectCast(sender, System.Windows.Controls.MenuItem)
            Try
                Dim menu = TryCast(menuItem.Parent, ContextMenu)
                If menu Is Nothing Then
                    Dim parentItem As System.Windows.Controls.MenuItem
                    Dim counter As Integer = 0
                    parentItem = TryCast(menuItem.Parent, System.Windows.Controls.MenuItem)
                    If parentItem IsNot Nothing Then
                        ' Example: item, then submenu item, then top item, then ContextMenu. Pass
                        ' 1 checks the submenu's parent, which is the top item, not a menu. Pass 2
                        ' finds the ContextMenu, with counter = 2.
                        While menu Is Nothing AndAlso counter < 5
                            menu = TryCast(parentItem.Parent, ContextMenu)
                            parentItem = TryCast(parentItem.Parent, System.Windows.Controls.MenuItem)
                            counter += 1
                        End While
                    End If
                End If
                If menu IsNot Nothing Then
                    menu.Visibility = Visibility.Collapsed
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

            ' The Tag must hold a [Function], or DirectCast throws and the outer Catch logs it.
            ' The usage counter increases only for functions with a FunctionCall. Execution goes
            ' by Name, so ExecuteMenuFunction re-resolves the function and applies its selection
            ' check.
            Dim func = DirectCast(menuItem.Tag, [Function])
            If func.FunctionCall IsNot Nothing Then
                _presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {func.FunctionSetKeyValue}: {func.Name}")
            End If
            ExecuteMenuFunction(func.Name)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Marks every bring-into-view request as handled here, so ancestors such as scroll containers
    ''' do not scroll when focus moves inside the list.
    ''' </summary>
    Private Sub OnRequestBringIntoView(sender As Object, e As RequestBringIntoViewEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Eventhandler für den Click auf ein Hauptmenüpunkt, welche als Button dagestellt sind.
    ''' </summary>
    ''' <param name="buttonName">Button, welcher gedrückt wurde</param>
    Private Sub OnSecondaryButtonBarClick(buttonName As String) Handles SecondaryButtonBar.Click
        ExecuteMenuFunction(buttonName)
    End Sub

    ''' <summary>
    ''' Eventhandler für den Click auf ein Hauptmenüpunkt, welche als Button dagestellt sind.
    ''' </summary>
    ''' <param name="buttonName">Button, welcher gedrückt wurde</param>
    Private Sub OnPrimaryButtonBarClick(buttonName As String)
        ExecuteMenuFunction(buttonName)
    End Sub

    ''' <summary>
    ''' Dynamic buttons increase the usage counter on every click. The five built-in names go
    ''' through ExecuteMenuFunction for export handling; any other name runs its [Function]
    ''' directly, skipping the NeedsSelection check done in ExecuteMenuFunction.
    ''' </summary>
    Private Sub OnDynamicContextMenuButtonClick(func As [Function], buttonName As String) Handles SecondaryButtonBar.FunctionClick
        '20170210: neues VZ OL-Ansicht-Drucken als interessante Funktion zählen.
        _presenter.Host.CreateOrIncreaseSaipCounter($"ControlCenter: {func.FunctionSetKeyValue}: {func.Name}")

        Select Case buttonName
            Case "Print", "ToCsv", "ToPdf", "ToMail", "Configuration"
                ExecuteMenuFunction(buttonName)
            Case Else
                ExecuteFunction(func)
        End Select
    End Sub

    ''' <summary>
    ''' Eventhandler für den Click auf ein Kontextmenüpunkt.
    ''' </summary>
    ''' <param name="functionName">Kontextmenüpunkt, welcher gedrückt wurde.</param>
    Public Sub ExecuteMenuFunction(functionName As String)
        ' Pumps the dispatcher at Render priority first, so pending rendering such as a collapsed
        ' context menu takes place before a possibly long action starts.
        UIHelper.DoEvents(DispatcherPriority.Render)

        ' Stays True on this path and is passed only to the CSV export.
        Dim showResult As Boolean = True
        Select Case functionName
            Case "Configuration"
                MessageBox.Show("Konfiguration fehlt noch!")
            Case "Print", "ToCsv", "ToPdf", "ToMail"

                ' The direct parent must be a PartControlBase, or CType throws. A master-detail
                ' data context supplies its Master.Title only when the service's MasterTitle is
                ' still blank, so a title that is already set is kept.
                Dim service = ServiceManager.Current.GetService(Of BasePartService)(CType(Me.Parent, PartControlBase).ServiceGuid)
                If service IsNot Nothing Then
                    If Me.DataContext IsNot Nothing AndAlso TypeOf Me.DataContext Is MasterDetailPartViewModel AndAlso String.IsNullOrWhiteSpace(service.MasterTitle) Then
                        'gebe dem Part (welcher ein Grid enthält) einen Kopftext, wie die Master View eines uebergeordneten MasterDetail-Parts
                        service.MasterTitle = (CType(Me.DataContext, MasterDetailPartViewModel)).Master.Title
                    End If
                End If

                ' Export runs only when the items source has at least one item. The view model's
                ' request parameters are first set from the current search result; an empty source
                ' shows the NoDataAvailable message instead.
                If ViewModel IsNot Nothing AndAlso ViewModel.ItemsSource.Any() Then
                    ViewModel.UpdateRequestParams(Me.GetSearchResult)
                    Select Case functionName
                        Case "Print"
                            PartExport.Print(_presenter, 1)
                        Case "ToCsv"
                            PartExport.ToCsv(_presenter, 1, showResult)
                        Case "ToPdf"
                            PartExport.ToPdf(_presenter, 1)
                        Case "ToMail"
                            PartExport.ToEmail(_presenter, 1)
                    End Select
                Else
                    _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.Resources.NoDataAvailable, Enumerations.MessageType.Information, "", "", "", False, True, False, Nothing)
                End If
            Case Else
                ' Any missing link in the function manager, metadata, function set or function
                ' list ends the call silently. An unknown name makes TryGetItem return Nothing,
                ' and then nothing happens either.
                If _presenter.AppFunctionManager Is Nothing OrElse _presenter.MyMetadata Is Nothing OrElse _presenter.MyMetadata.FunctionSet Is Nothing OrElse _presenter.MyMetadata.FunctionSet.Functions Is Nothing Then
                    Return
                End If

                Dim func As [Function] = _presenter.MyMetadata.FunctionSet.Functions.TryGetItem(functionName)

                If func IsNot Nothing Then
                    If func.NeedsSelection AndAlso Not IsDataSelected Then
                        _presenter.Host.ShowCustomMessageBox(_presenter, My.Resources.Resources.SelectionRequiredWarning, Enumerations.MessageType.Information, "", "", "", False, True, False, Nothing)
                    Else
                        ExecuteFunction(func)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only Reset notifications are processed; other actions return early. The flag set here is
    ''' cleared only in the Finally of the deferred handler, so further Resets are ignored until
    ''' that idle work has run.
    ''' </summary>
    Private Sub OnListTotalSummaryCollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        If e Is Nothing Then Return
        If e.Action <> NotifyCollectionChangedAction.Reset Then Return

        If _isChangingTotalSummaryCollection Then Return
        Try
            _isChangingTotalSummaryCollection = True

            ' Copies the items into a new list, so the deferred loop works on the state at reset
            ' time rather than on a collection that may change meanwhile.
            Dim newItems = New List(Of GridSummaryItem)(TryCast(sender, IList(Of GridSummaryItem)))
            If newItems Is Nothing Then Return

            ' Deferred to ApplicationIdle, so it runs after higher-priority dispatcher work queued
            ' around the reset, such as layout and rendering.
            Dispatcher.BeginInvoke(DispatcherPriority.ApplicationIdle,
                                   New SelectedItemsSummaryAfterSummariesChangedDelegate(AddressOf HandleSelectedItemsSummaryAfterSummariesChanged), newItems)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Delegate Sub SelectedItemsSummaryAfterSummariesChangedDelegate(summaryItems As IEnumerable(Of GridSummaryItem))
    
    ''' <summary>
    ''' For each visible item, records the text before the first "{" of its DisplayFormat as the
    ''' user's prefix when the item is tagged All or Selected and the prefix differs from the stored
    ''' one. Visible Sum items shown in their own column get a custom Selected companion summary.
    ''' Hidden ones lose that companion unless an All summary exists.
    ''' </summary>
    Private Sub HandleSelectedItemsSummaryAfterSummariesChanged(summaryItems As IEnumerable(Of GridSummaryItem))
        Try
            Dim prefixAll = ApplicationContextProvider.CurrentUserConfig.QueryValueString(TagTotalSummaries, TagTotal, DefaultPrefixAll)
            Dim prefixSelected = ApplicationContextProvider.CurrentUserConfig.QueryValueString(TagTotalSummaries, TagSelected, DefaultPrefixSelected)
            ' Brackets all summary changes in the view model's initialization scope; the Using
            ' ends it even when an exception leaves the loop.
            Using ViewModel.BeginInitializingTotalSummary()
                For Each summaryItem As GridSummaryItem In summaryItems
                    If summaryItem.Visible Then
                        If Not String.IsNullOrEmpty(summaryItem.DisplayFormat) Then
                            Dim searchElement = "{"
                            ' Example: "Sum(s) = {0}" gives outArray(0) = "Sum(s) = ". A format
                            ' without "{" yields the whole string as the prefix.
                            Dim outArray = summaryItem.DisplayFormat.Split(searchElement.ToCharArray())
                            If summaryItem.Tag IsNot Nothing AndAlso outArray.Length > 0 Then
                                Select Case summaryItem.Tag.ToString()
                                    Case TagAll
                                        If Not String.Equals(prefixAll, outArray(0)) Then
                                            ApplicationContextProvider.CurrentUserConfig.SetValue(TagTotalSummaries, TagTotal, outArray(0))
                                        End If
                                    Case TagSelected
                                        If Not String.Equals(prefixSelected, outArray(0)) Then
                                            ApplicationContextProvider.CurrentUserConfig.SetValue(TagTotalSummaries, TagSelected, outArray(0))
                                        End If
                                End Select
                            End If
                        End If
                        ' A companion custom summary tagged Selected is inserted with the current
                        ' selected prefix at position -1. GetSummayItem looks for an existing one
                        ' first, so repeated resets do not add duplicates. Fields unknown to the
                        ' metadata or without a grid column are skipped.
                        If (summaryItem.SummaryType = SummaryItemType.Sum) And (summaryItem.FieldName = summaryItem.ShowInColumn) Then
                            ' Diese Felder werden berechnet.

                            Dim viewModelField = ViewModel.Metadata.Fields.TryGetItem(summaryItem.FieldName)
                            If viewModelField Is Nothing Then Continue For
                            Dim column = ListGridControl.Columns.GetColumnByFieldName(summaryItem.FieldName)
                            If column Is Nothing Then Continue For

                            'Wir brauchen eine Summary für selected, da ins GridProtokoll kein CustomSummaryEvent
                            'gefeuert wird.
                            Dim itemSelected = GetSummayItem(summaryItem.FieldName, SummaryItemType.Custom, TagSelected)
                            If itemSelected Is Nothing Then
                                InsertSummaryItem(viewModelField, prefixSelected, -1, SummaryItemType.Custom, TagSelected)
                            End If
                        End If
                    Else
                        ' For a hidden Sum item, the Selected companion is removed only when no
                        ' All custom summary exists for the same field.
                        If (summaryItem.SummaryType = SummaryItemType.Sum) And (summaryItem.FieldName = summaryItem.ShowInColumn) Then
                            Dim viewModelField = ViewModel.Metadata.Fields.TryGetItem(summaryItem.FieldName)
                            If viewModelField Is Nothing Then Continue For
                            Dim column = ListGridControl.Columns.GetColumnByFieldName(summaryItem.FieldName)
                            If column Is Nothing Then Continue For
                            Dim itemAll = GetSummayItem(summaryItem.FieldName, SummaryItemType.Custom, TagAll)
                            Dim itemSelected = GetSummayItem(summaryItem.FieldName, SummaryItemType.Custom, TagSelected)
                            If itemAll Is Nothing AndAlso itemSelected IsNot Nothing Then
                                ListGridControl.TotalSummary.Remove(itemSelected)
                            End If
                        End If
                    End If
                Next
            End Using

            ' Im Servermode müssen die Summen aktualisiert werden, sonst werden die Ergebnisse nicht angezeigt.
            If ViewModel IsNot Nothing AndAlso ViewModel.IsServerModeList Then
                ListGridControl.UpdateTotalSummary()
            End If
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        Finally
            ' Clears the re-entrancy flag even after an error, so the next Reset is processed
            ' again.
            _isChangingTotalSummaryCollection = False
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the value of custom total summaries only at the Finalize step, computed by
    ''' CalcCustomSummary. The Start and Calculate steps are ignored. An item that is not a
    ''' GridSummaryItem reaches CalcCustomSummary as Nothing.
    ''' </summary>
    Private Sub OnListCustomSummary(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs)
        ' Es müssen Objekte vorhanden sein.
        If ViewModel Is Nothing Then
            Return
        End If

        ' Im Servermode wird das Updaten der Summary selber machen.
        If ViewModel.IsServerModeList Then
            Return
        End If

        If e Is Nothing Then Return
        If e.Item Is Nothing Then Return

        If e.IsTotalSummary And e.SummaryProcess = CustomSummaryProcess.Finalize Then
            e.TotalValue = CalcCustomSummary(TryCast(e.Item, GridSummaryItem))
        End If
    End Sub

    Private Sub OnListPreviewKeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs)
        IgnoreSelectAllInServerMode(e)

        If e.Key = Key.Enter OrElse e.Key = Key.Enter Then
            Dim eventArgs = New CanAcceptRowWithEnterEventArgs()
            ' The presenter raises CanAcceptRowWithEnter. The row is accepted only when a handler
            ' sets both Handled and CanAcceptRow, and the key is consumed only if
            ' eventArgs.Handled is still True after AcceptSelectedRow.
            _presenter.RaiseCanAcceptRowWithEnter(eventArgs)
            If eventArgs.Handled Then
                If eventArgs.CanAcceptRow Then
                    AcceptSelectedRow(eventArgs.Handled)
                    If eventArgs.Handled Then e.Handled = True
                End If
            End If
        ElseIf e.Key = Key.Tab Then
            ' Applies only to the row whose handle equals -999997. Tab moves to the next cell and
            ' Shift+Tab to the previous one, then the editor opens. Other modifier combinations
            ' are left to the grid.
            If ListTableView.FocusedRowHandle = -999997 Then
                Dim hasMoved As Boolean = False
                ' Ohne Modifier springt man eine Spalte nach rechts.
                If Keyboard.Modifiers = ModifierKeys.None Then
                    hasMoved = True
                    ListTableView.MoveNextCell()
                    ' Mit Shift bewegt man sich nach Links.
                ElseIf Keyboard.Modifiers = ModifierKeys.Shift Then
                    hasMoved = True
                    ListTableView.MovePrevCell()
                End If

                If hasMoved Then
                    ListTableView.ShowEditor()
                    e.Handled = True
                End If
            End If
        ElseIf Keyboard.Modifiers = ModifierKeys.None AndAlso (e.Key = Key.Left Or e.Key = Key.Right) Then
            ' Die Editcursor kann mit den Pfeiltasten links-rechts bewegt werden. Wenn keine Auswahl vorhanden ist, dann
            ' soll die Cursor an den Anfang oder an das Ende springen. Alle Inhalte sind dann markiert und man kommt gezielt
            ' an den Anfang oder das Ende des Textes.

            If ListTableView.ActiveEditor Is Nothing Then
                Return
            End If

            ' Only TextEdit editors with non-empty text are handled; any other editor gets the
            ' arrow key unchanged.
            Dim control = TryCast(ListTableView.ActiveEditor, DevExpress.Xpf.Editors.TextEdit)
            If control Is Nothing Then
                Return
            End If

            If String.IsNullOrEmpty(control.Text) Then
                Return
            End If

            ' On that same special row, the inner EditCore TextEdit is used. With the whole text
            ' selected, Left or Right jumps to the start or end. For example, with "abc" fully
            ' selected, Right sets caret 3, and the later Right step is skipped because 3 < 3 is
            ' false.
            If ListTableView.FocusedRowHandle = -999997 Then
                Dim neuControl = TryCast(control.EditCore, DevExpress.Xpf.Editors.TextEdit)
                If neuControl Is Nothing Then
                    Return
                End If

                If String.Equals(neuControl.DisplayText, neuControl.SelectedText) Then
                    If e.Key = Key.Left Then
                        neuControl.CaretIndex = 0
                        e.Handled = True
                    End If

                    If e.Key = Key.Right Then
                        neuControl.CaretIndex = neuControl.DisplayText.Length
                        e.Handled = True
                    End If
                End If

                ' Steps back one character. If the editor keeps the caret where it was, it tries
                ' two back, clamped at 0. For example, a caret stuck at 5 becomes 3, and a caret
                ' stuck at 1 becomes 0.
                If e.Key = Key.Left AndAlso neuControl.CaretIndex > 0 Then
                    Dim oldPos = neuControl.CaretIndex
                    neuControl.CaretIndex = oldPos - 1
                    If neuControl.CaretIndex = oldPos Then
                        neuControl.CaretIndex = Math.Max(0, oldPos - 2)
                    End If
                    e.Handled = True
                End If

                If e.Key = Key.Right AndAlso neuControl.CaretIndex < neuControl.DisplayText.Length Then
                    neuControl.CaretIndex = neuControl.CaretIndex + 1
                    e.Handled = True
                End If

            ElseIf String.Equals(control.Text, control.SelectedText) AndAlso ListTableView.FocusedRowHandle <> Integer.MinValue Then
                If e.Key = Key.Left Then
                    control.CaretIndex = 0
                End If
                If e.Key = Key.Right Then
                    control.CaretIndex = control.Text.Length
                End If
                e.Handled = True
            End If
        End If
    End Sub

#End Region

#Region "ContextMenu Handling"

    ''' <summary>
    ''' In server mode, Ctrl+A is swallowed only while no cell editor is active. Inside an editor,
    ''' Ctrl+A still selects text. ViewModel must already be set here.
    ''' </summary>
    Private Sub IgnoreSelectAllInServerMode(e As KeyEventArgs)
        If ViewModel.IsServerModeList Then
            ' If the list is in Server mode, dont perform SelectAll as it is in progress and hanging the app.
            If ListGridControl.View.ActiveEditor Is Nothing AndAlso e.KeyboardDevice.Modifiers.HasFlag(ModifierKeys.Control) AndAlso e.Key = Key.A Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh menu from the presenter's metadata each time it opens. SelectedItems is
    ''' refreshed from the grid first, before SelectionState and GetKeyFields are passed to the menu
    ''' builder.
    ''' </summary>
    Private Sub OnListContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        If _presenter Is Nothing Then
            Return
        End If
        If _presenter.MyMetadata Is Nothing Then
            Return
        End If
        If ViewModel Is Nothing Then Return

        Dim menu As ContextMenu = Nothing

        If _presenter.MyMetadata.FunctionSet IsNot Nothing AndAlso _presenter.MyMetadata.FunctionSet.Functions.Count > 0 Then
            SelectedItems = GetSelectedRows()

            menu = ContextMenuManager.GetFunctionsMenu(_presenter.MyMetadata.Fields,
                                                                                   Enumerations.PartType.ListPart,
                                                                                   _presenter.MyMetadata.FunctionSet,
                                                                                   SelectionState,
                                                                                   New RoutedEventHandler(AddressOf OnContextMenuClick),
                                                                                   _presenter,
                                                                                   Nothing,
                                                                                   GetKeyFields,
                                                                                    _presenter.MyMetadata.FunctionSetActivationList)
        End If

        ' Without functions, an empty menu is assigned. The item count check below then marks the
        ' event handled, so no empty menu appears.
        If menu Is Nothing Then
            ListGridControl.ContextMenu = New ContextMenu()
        Else
            ListGridControl.ContextMenu = menu
        End If

        If ListGridControl.ContextMenu.Items.Count = 0 Then
            ' Wenn keine Funktionen vorhanden sind, dann kann das Kontextmenü nicht angezeigt werden.
            e.Handled = True

            Return
        End If

        ' Eröffnen des Kontextmenüs.
        ListGridControl.ContextMenu.IsOpen = True
    End Sub

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Swaps the grid for the notification pane. RemoveNotification restores the grid only when the
    ''' pane has content, so calling it when nothing is shown changes nothing.
    ''' </summary>
    Private Sub ShowNotification(contentIn As Object)
        ListPartControlGrid.Visibility = Visibility.Collapsed
        NotificationPane.Visibility = Visibility.Visible
        NotificationPane.Content = contentIn
    End Sub

    Private Sub RemoveNotification()
        If Me.NotificationPane.Content IsNot Nothing Then
            ListPartControlGrid.Visibility = Visibility.Visible
            NotificationPane.Visibility = Visibility.Collapsed
            NotificationPane.Content = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shows the error message the data query returned; False when it returned none.
    ''' </summary>
    Private Function ShowDataLoadingError(result As DataQueryResult) As Boolean
        ' Returns True only when a non-empty error message was found and shown in place of the
        ' grid.
        If result Is Nothing OrElse String.IsNullOrEmpty(result.ErrorMessage) Then Return False
        ShowNotification(New [Shared].Graphics.ErrorGraphic(result.ErrorMessage))
        Return True
    End Function

    ''' <summary>
    ''' Shows the failure of a data load in place of the grid.
    ''' </summary>
    Private Sub ShowLoadDataException(ex As Exception)
        ' License exceptions are logged as warnings and show the MissingLicense resource text. Any
        ' other exception is logged as an error and shows its own Message.
        If TypeOf ex Is Renlarex.Shared.RealTimeData.Common.Exceptions.InvalidLicenseException Then
            TraceLog.Logger.LogWarning(My.Resources.MissingLicense)
            ShowNotification(New [Shared].Graphics.ErrorGraphic(My.Resources.MissingLicense))
        Else
            TraceLog.Logger.LogError(ex)
            ShowNotification(New [Shared].Graphics.ErrorGraphic(ex.Message))
        End If
    End Sub

    Private Sub ShowWaitGraphic()
        ListPartControlGrid.Visibility = Visibility.Collapsed
        NotificationPane.Visibility = Visibility.Visible

        ' The wait graphic gets the host's terminal-server flag. It uses the same notification
        ' pane, so RemoveWaitGraphic only calls RemoveNotification.
        Dim isTSClient = _presenter.Host.AppInfo.IsTerminalServerClient
        Dim waitGraphic = New [Shared].Graphics.WaitGraphic(False, isTSClient, "")
        NotificationPane.Content = waitGraphic
    End Sub

    Private Sub RemoveWaitGraphic()
        RemoveNotification()
    End Sub

#End Region

#Region "Total Summary"

    ''' <summary>
    ''' Ignores null events and, in multiselect mode, events that arrive while grid rows are
    ''' selected, so a multiple selection is not overwritten. The grid's CurrentItem is set only
    ''' when the event's row is the very instance held in SelectedItemInternal, compared by
    ''' reference. Button bar and totals are refreshed in either case.
    ''' </summary>
    Private Sub OnVmSelectedItemChanged(sender As Object, e As Renlarex.Shared.RealTimeData.Common.EventArgs(Of Row))
        If e Is Nothing Then
            Return
        End If

        If e.Value Is Nothing Then
            Return
        End If

        If ViewModel Is Nothing Then
            Return
        End If

        If ViewModel.IsMultiselect Then
            If SelectedItems IsNot Nothing AndAlso SelectedItems.Count > 0 Then
                Return
            End If
        End If

        Try
            If Object.ReferenceEquals(e.Value, ViewModel.SelectedItemInternal) Then
                ListPartHelper.LogListExtendedVerbose(TraceLog.Logger.WithFuncCtx("OnVmSelectedItemChanged"), ListPartHelper.ListLoggingType.SelectedItem, "Set current item: {0}", e.Value)
                Me.ListGridControl.CurrentItem = e.Value
            End If
            Me.UpdateButtonBar()
            Me.UpdateTotalSummary()
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
