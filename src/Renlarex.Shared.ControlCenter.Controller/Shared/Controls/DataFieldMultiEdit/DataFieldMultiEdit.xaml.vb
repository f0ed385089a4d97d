' A WPF user control that shows a DevExpress grid (dataGrid1 with tableView1) and a button bar
' (ButtonBar1) for a DataFieldMultiEditViewModel, which it keeps as its DataContext. The view
' model drives the view through events that the ViewModel setter subscribes to: it can bracket
' data updates, scroll, move focus in or read focus from the grid, map list indexes to row
' handles, and start or end config mode. Button enablement is recalculated in UpdateButtonBar
' through PartHelper whenever the selection or data changes. The grid layout is saved as XML
' through the parent DataEditPartViewModel and restored on the first Loaded. Combobox cell entries
' can be filtered per row by calling a data reference service with parameters parsed from the
' field's parameter string.
Imports System.Collections.ObjectModel
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports DevExpress.Data
Imports DevExpress.Office.History
Imports DevExpress.Utils
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Core.Serialization
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.RichEdit
Imports DevExpress.Xpf.RichEdit.Controls
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.ReportViewerControl
Imports System.ComponentModel
Imports System.Windows
Imports System.Linq
Imports Renlarex.Shared.Wpf.DragDock

Namespace [Shared].Controls.DataFieldMultiEdit
Partial Friend Class DataFieldMultiEdit
    Inherits UserControl
    Implements IDataFieldControlCommon
    ''' <summary>
    ''' Registers a "Text" dependency property with an empty-string default that binds two-way by
    ''' default; the CLR Text property further down reads and writes ViewModel.Value instead of this
    ''' property's value.
    ''' </summary>
    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(DataFieldMultiEdit), New FrameworkPropertyMetadata("", FrameworkPropertyMetadataOptions.BindsTwoWayByDefault))
    ''' <summary>
    ''' The registerPropertyChanged flag is not read; both overloads end in the same assignment.
    ''' </summary>
    Public Sub SetViewModel(ByVal vm As DataFieldViewModel, ByVal registerPropertyChanged As Boolean) Implements IDataFieldControlCommon.SetViewModel
        SetViewModel(vm)
    End Sub

    Public Sub SetViewModel(ByVal vm As DataFieldViewModel) Implements IDataFieldControlCommon.SetViewModel
        ' TryCast yields Nothing for any view model that is not a DataFieldMultiEditViewModel; the
        ' ViewModel setter then detaches the old view model's handlers and attaches the new one's.
        Me.ViewModel = TryCast(vm, DataFieldMultiEditViewModel)
    End Sub

    ''' <summary>
    ''' Returns whatever the ViewModel property currently reads from DataContext.
    ''' </summary>
    Public Function GetViewModel() As DataFieldViewModel Implements IDataFieldControlCommon.GetViewModel
        Return ViewModel
    End Function

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dataGrid1.ParentView = Me
        ' Routes every layout restored into dataGrid1 through LayoutUpgrade, which receives the
        ' version stored with the layout.
        DXSerializer.AddLayoutUpgradeHandler(dataGrid1, AddressOf LayoutUpgrade)

        ' Lets the OpenHamburgerMenu routed command reach OnOpenHamburgerMenuCommand from anywhere
        ' inside this control.
        Me.CommandBindings.Add(New CommandBinding(OpenHamburgerMenuCommand.OpenHamburgerMenu, AddressOf OnOpenHamburgerMenuCommand))
    End Sub

    ''' <summary>
    ''' A layout without a stored version is left as it is; for version "1" and for every other
    ''' version the branches are empty, so the restored layout is used unchanged.
    ''' </summary>
    Private Sub LayoutUpgrade(ByVal sender As Object, ByVal e As LayoutUpgradeEventArgs)
        If e.RestoredVersion Is Nothing Then
            Return
        End If
        Select Case e.RestoredVersion
            Case "1"

            Case Else

        End Select
    End Sub

    Friend Sub OnOpenHamburgerMenuCommand(sender As Object, e As RoutedEventArgs)
        ' Closes the active grid editor first, so a pending cell edit is committed before the
        ' button bar's hamburger click handler runs.
        UpdateSourceValue()
        ButtonBar1.HamburgerButton_Click(Me, New RoutedEventArgs())
    End Sub

    ''' <summary>
    ''' Acts only on cells whose display text is empty. Each combobox entry key is compared
    ''' case-insensitively with that empty text, so only an entry whose IndexedKey is empty or
    ''' Nothing can match. Example: an entry with IndexedKey Nothing gives entryKey "", which equals
    ''' "", so the cell shows that entry's IndexedValue styled as null text. The first match ends
    ''' the handler.
    ''' </summary>
    Public Sub grid_CustomColumnDisplayText(ByVal sender As Object, e As CustomColumnDisplayTextEventArgs)
        If e Is Nothing Then
            Return
        End If
        If e.DisplayText = "" Then
            If e.Column IsNot Nothing Then
                If e.Column.DataContext IsNot Nothing Then
                    Dim item As ColumnViewModel = TryCast(e.Column.DataContext, ColumnViewModel)
                    If item IsNot Nothing Then
                        If item.ComboboxEntries IsNot Nothing Then
                            If item.ComboboxEntries.Count > 0 Then
                                For Each entry In item.ComboboxEntries
                                    ' Maps a Nothing key to "" so that ToLower can be called on
                                    ' it.
                                    Dim entryKey As String = If(entry.IndexedKey Is Nothing, "", entry.IndexedKey)
                                    If entryKey.ToLower() = e.DisplayText.ToLower() Then
                                        e.DisplayText = entry.IndexedValue
                                        e.ShowAsNullText = True
                                        Return
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no backing store of its own: both accessors go straight to ViewModel.Value, so the view
    ''' model must already be set.
    ''' </summary>
    Public Property Text As String
        Get
            Return ViewModel.Value
        End Get
        Set(ByVal value As String)
            ViewModel.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The view model lives only in DataContext. The getter's CType returns Nothing for an empty
    ''' DataContext and throws for a DataContext of another type.
    ''' </summary>
    Public Property ViewModel As DataFieldMultiEditViewModel
        Get
            Return CType(Me.DataContext, DataFieldMultiEditViewModel)
        End Get
        Set(ByVal value As DataFieldMultiEditViewModel)
            ' Order matters: handlers come off the old view model before DataContext changes, and
            ' the getter then returns the new value for AttachViewModelEvents. Assigning the same
            ' view model again therefore leaves exactly one subscription per event.
            DettachViewModelEvents(ViewModel)
            Me.DataContext = value
            AttachViewModelEvents(ViewModel)
            ' Sets the initial button bar state from IsEnabled; later changes come through the
            ' SetEnableButtonBar event.
            Call OnSetEnableButtonBar(value.IsEnabled)
        End Set
    End Property

    ''' <summary>
    ''' A Nothing view model is ignored. SelectedItems is hooked only if the collection exists at
    ''' this moment; a collection assigned later is not observed.
    ''' </summary>
    Private Sub AttachViewModelEvents(ByVal vm As DataFieldMultiEditViewModel)
        If (vm Is Nothing) Then
            Return
        End If

        AddHandler vm.DataFieldToViewEvent, AddressOf OnDataFieldToView
        AddHandler vm.DataUpdateBegin, AddressOf OnDataUpdateBegin
        AddHandler vm.DataUpdateEnd, AddressOf OnDataUpdateEnd
        AddHandler vm.ScrollGrid, AddressOf OnScrollGrid
        AddHandler vm.FocusToGrid, AddressOf OnFocusToGrid
        AddHandler vm.FocusFromGrid, AddressOf OnFocusFromGrid
        AddHandler vm.FocusToCell, AddressOf OnFocusToCell
        AddHandler vm.GetRowHandleByListIndex, AddressOf OnGetRowHandleByListIndex
        AddHandler vm.DataChanged, AddressOf OnDataChanged
        AddHandler vm.SetEnableButtonBar, AddressOf OnSetEnableButtonBar
        AddHandler vm.ConfigModeStartEvent, AddressOf OnConfigModeStart
        AddHandler vm.ConfigModeEndEvent, AddressOf OnConfigModeEnd
        AddHandler vm.SaveConfigEvent, AddressOf OnSaveConfig
        AddHandler vm.GetVisibleOrderedColumnsFromView, AddressOf OnGetVisibleOrderedColumns
        If vm.SelectedItems IsNot Nothing Then
            AddHandler vm.SelectedItems.CollectionChanged, AddressOf OnSelectedItemsCollectionChanged
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AttachViewModelEvents handler for handler. Removing a handler that was never added
    ''' is a no-op for VB events, so this is harmless on a view model that was never attached.
    ''' </summary>
    Private Sub DettachViewModelEvents(ByVal vm As DataFieldMultiEditViewModel)
        If vm Is Nothing Then
            Return
        End If
        If vm.SelectedItems IsNot Nothing Then
            RemoveHandler vm.SelectedItems.CollectionChanged, AddressOf OnSelectedItemsCollectionChanged
        End If
        RemoveHandler vm.DataFieldToViewEvent, AddressOf OnDataFieldToView
        RemoveHandler vm.DataUpdateBegin, AddressOf OnDataUpdateBegin
        RemoveHandler vm.DataUpdateEnd, AddressOf OnDataUpdateEnd
        RemoveHandler vm.ScrollGrid, AddressOf OnScrollGrid
        RemoveHandler vm.FocusToGrid, AddressOf OnFocusToGrid
        RemoveHandler vm.FocusFromGrid, AddressOf OnFocusFromGrid
        RemoveHandler vm.FocusToCell, AddressOf OnFocusToCell
        RemoveHandler vm.GetRowHandleByListIndex, AddressOf OnGetRowHandleByListIndex
        RemoveHandler vm.DataChanged, AddressOf OnDataChanged
        RemoveHandler vm.SetEnableButtonBar, AddressOf OnSetEnableButtonBar
        RemoveHandler vm.ConfigModeStartEvent, AddressOf OnConfigModeStart
        RemoveHandler vm.ConfigModeEndEvent, AddressOf OnConfigModeEnd
        RemoveHandler vm.SaveConfigEvent, AddressOf OnSaveConfig
        RemoveHandler vm.GetVisibleOrderedColumnsFromView, AddressOf OnGetVisibleOrderedColumns
    End Sub

    Private Sub DockPanel_SizeChanged(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Looks the grid up by name in the visual tree rather than using the field, and returns if
        ' either lookup fails.
        Dim grid As MyGridControl = UIHelper.FindVisualChildByName(Of MyGridControl)(Me, "dataGrid1")
        Dim container As System.Windows.Controls.DockPanel = TryCast(sender, System.Windows.Controls.DockPanel)
        If container Is Nothing OrElse grid Is Nothing Then
            Return
        End If
        ' A zero or NaN height, which occurs before layout, is skipped so the grid is never capped
        ' at zero. MaxHeight is written only when it differs, which makes repeated size events
        ' cheap.
        If container.ActualHeight <> 0 AndAlso Not Double.IsNaN(container.ActualHeight) Then
            If grid.MaxHeight <> container.ActualHeight Then
                grid.MaxHeight = container.ActualHeight
            End If
        End If
    End Sub

    Private Sub OnSelectedItemsCollectionChanged(ByVal sender As Object, ByVal e As Specialized.NotifyCollectionChangedEventArgs)
        ' The new-row flag is true when focus is on the new-item row or on no valid row, such as
        ' an empty grid. UpdateButtonBar passes it to PartHelper for every button.
        ViewModel.IsNewRowSelected = (tableView1.FocusedRowHandle = GridControl.NewItemRowHandle) Or (tableView1.FocusedRowHandle = DataControlBase.InvalidRowHandle)
        UpdateButtonBar()
    End Sub

    Private Sub OnDataChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateButtonBar()
    End Sub

    Private Sub OnSetEnableButtonBar(enable As Boolean)
        ButtonBar1.ButtonBarBorder.IsEnabled = enable
    End Sub

    Private Sub OnDataFieldToView(ByVal sender As Object, ByVal e As DataFieldToViewEventArgs)
        ' SetKeyboardFocus and UpdateSourceValue are acted on and UncommittedValue is ignored. The
        ' event is marked handled for every type, including ones not listed here.
        Select Case e.Type
            Case DataFieldToViewEnum.SetKeyboardFocus
                OnSetKeyboardFocus(sender, e.Cancel)
            Case DataFieldToViewEnum.UpdateSourceValue
                OnUpdateSourceValue(sender, New EventArgs())
            Case DataFieldToViewEnum.UncommittedValue
                ' not needed
        End Select
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The cancel argument is not read. Focusing is posted at Input priority, so it runs after the
    ''' current call returns: it first activates the document panel that contains this control and
    ''' then focuses the grid.
    ''' </summary>
    Private Sub OnSetKeyboardFocus(ByVal sender As Object, ByRef cancel As Boolean)
        Me.Dispatcher.BeginInvoke(Sub()
                                      UIHelper.ActivateDocumentPanel(Me)
                                      dataGrid1.Focus()
                                  End Sub, Windows.Threading.DispatcherPriority.Input, New Object() {})
    End Sub

    Private Sub OnUpdateSourceValue(ByVal sender As Object, ByVal e As EventArgs)
        UpdateSourceValue()
    End Sub

    ''' <summary>
    ''' CloseEditor ends the active cell edit on tableView1. Before the view exists this does
    ''' nothing.
    ''' </summary>
    Private Sub UpdateSourceValue()
        If tableView1 Is Nothing Then
            Return
        End If
        tableView1.CloseEditor()
    End Sub

    ''' <summary>
    ''' Commits the current edit before the grid stops updating. For rows whose template is
    ''' "Standard", the active grid editor is posted if it holds a value. For other templates, the
    ''' field view model is taken from the focused element's DataContext, or from a BaseEdit held in
    ''' that DataContext. In both cases the commit is skipped while that field's view model reports
    ''' IsInPropertyChanged.
    ''' </summary>
    Private Sub OnDataUpdateBegin()
        Dim vm As RowViewModel = TryCast(dataGrid1.CurrentItem, RowViewModel)
        If vm IsNot Nothing Then
            If vm.Template.Name = "Standard" Then
                If dataGrid1.View.ActiveEditor Is Nothing OrElse dataGrid1.View.ActiveEditor.EditValue Is Nothing Then
                Else
                    ' The current column's Name is the key into the row's DataFields, so column
                    ' names must match the data field keys.
                    Dim dataFieldVm As DataFieldViewModel = vm.DataFields(CType(dataGrid1.CurrentColumn, GridColumn).Name)
                    Dim isInPropertyChanged As Boolean = dataFieldVm.IsInPropertyChanged
                    If Not isInPropertyChanged Then
                        dataGrid1.View.PostEditor()
                    End If
                End If
            Else
                Dim c As FrameworkElement = TryCast(Keyboard.FocusedElement, FrameworkElement)
                If c IsNot Nothing Then
                    Dim dfVm As DataFieldViewModel = TryCast(c.DataContext, DataFieldViewModel)
                    If dfVm IsNot Nothing Then
                        Dim isInPropertyChanged As Boolean = dfVm.IsInPropertyChanged
                        If Not isInPropertyChanged Then
                            dfVm.UpdateSourceValue()
                        End If
                    Else
                        Dim control As BaseEdit = TryCast(c.DataContext, BaseEdit)
                        If control IsNot Nothing Then
                            dfVm = TryCast(control.DataContext, DataFieldViewModel)
                            If dfVm IsNot Nothing Then
                                Dim isInPropertyChanged As Boolean = dfVm.IsInPropertyChanged
                                If Not isInPropertyChanged Then
                                    dfVm.UpdateSourceValue()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Suspends grid refreshes until OnDataUpdateEnd calls EndDataUpdate; the view model has to
        ' raise DataUpdateBegin and DataUpdateEnd in pairs.
        dataGrid1.BeginDataUpdate()
    End Sub

    Private Sub OnDataUpdateEnd()
        dataGrid1.EndDataUpdate()
        ' After the batch, CurrentItem is cleared, so no row stays current once the data has been
        ' replaced.
        dataGrid1.CurrentItem = Nothing
    End Sub

    Private Sub OnGetRowHandleByListIndex(listIndex As Integer, ByRef rowHandle As Integer, ByRef found As Boolean)
        ' found is false exactly when the grid returns InvalidRowHandle for the list index.
        rowHandle = dataGrid1.GetRowHandleByListIndex(listIndex)
        found = (rowHandle <> GridControl.InvalidRowHandle)
    End Sub

    Private Sub OnFocusToCell(ByVal rowVm As RowViewModel, ByVal columnName As String)
        ' rowVm's position in Items is used as a list index, then converted to a row handle and finally to a
        ' visible index. MoveFocusedRow expects the visible index.
        Me.Dispatcher.BeginInvoke(New Action(Sub()
                                      UIHelper.ActivateDocumentPanel(Me)
                                      dataGrid1.Focus()
                                      Dim rowIndex As Integer = dataGrid1.GetRowVisibleIndexByHandle(dataGrid1.GetRowHandleByListIndex(ViewModel.Items.IndexOf(rowVm)))
                                      tableView1.MoveFocusedRow(rowIndex)
                                      FocusToColumn(columnName)
                                      tableView1.ShowEditor()
                                  End Sub), Windows.Threading.DispatcherPriority.Input)
    End Sub

    ''' <summary>
    ''' A list index of -1 stands for the new-item row, the same encoding OnFocusFromGrid produces.
    ''' IsFocusSetManually is raised on the grid only while focus moves, and the Finally block
    ''' resets it even if a step throws.
    ''' </summary>
    Private Sub OnFocusToGrid(ByVal focusedListIndex As Integer, ByVal focusedColumnName As String, ByVal isManuallySet As Boolean)
        Dim grid As MyGridControl = TryCast(tableView1.DataControl, MyGridControl)
        Try
            grid.IsFocusSetManually = isManuallySet
            ' Only a real row calls dataGrid1.Focus(); the new-item branch sets the focused row
            ' handle without focusing the grid.
            If focusedListIndex <> -1 Then
                Me.dataGrid1.Focus()
                Dim rowIndex As Integer = dataGrid1.GetRowVisibleIndexByHandle(dataGrid1.GetRowHandleByListIndex(focusedListIndex))
                tableView1.MoveFocusedRow(rowIndex)
                FocusToColumn(focusedColumnName)
            Else
                tableView1.FocusedRowHandle = DataControlBase.NewItemRowHandle
                FocusToColumn(focusedColumnName)
            End If
        Finally
            grid.IsFocusSetManually = False
        End Try
    End Sub

    ''' <summary>
    ''' With a name, the column is looked up by FieldName, and an unknown name leaves the current
    ''' column unchanged. Without a name, the first column that is both visible and a tab stop is
    ''' chosen, in the order of the Columns collection.
    ''' </summary>
    Private Sub FocusToColumn(ByVal focusedColumnName As String)
        If Not String.IsNullOrEmpty(focusedColumnName) Then
            Dim col As ColumnBase = dataGrid1.Columns.GetColumnByFieldName(focusedColumnName)
            If col IsNot Nothing Then
                dataGrid1.CurrentColumn = col
            End If
        Else
            Dim col As ColumnBase = dataGrid1.Columns.FirstOrDefault(
                Function(c As GridColumn) As Boolean
                    If c.Visible AndAlso c.TabStop Then
                        Return True
                    Else
                        Return False
                    End If
                End Function)
            If col IsNot Nothing Then
                Me.dataGrid1.CurrentColumn = col
            End If
        End If
    End Sub

    ''' <summary>
    ''' The reverse of OnFocusToGrid: the new-item row becomes -1 and other rows become their list
    ''' index. If no row is focused, focusedListIndex keeps the caller's value, and
    ''' focusedColumnName does the same when there is no current column. rowVm is always reset and
    ''' then set from CurrentItem, which must be a RowViewModel.
    ''' </summary>
    Private Sub OnFocusFromGrid(ByRef focusedListIndex As Integer, ByRef focusedColumnName As String, ByRef rowVm As RowViewModel)
        Dim visibleRowHandle As Integer = tableView1.FocusedRowHandle
        If visibleRowHandle <> GridControl.InvalidRowHandle Then
            If visibleRowHandle = DataControlBase.NewItemRowHandle Then
                focusedListIndex = -1
            Else
                focusedListIndex = dataGrid1.GetListIndexByRowHandle(visibleRowHandle)
            End If
        End If
        rowVm = Nothing
        If dataGrid1.CurrentItem IsNot Nothing Then
            rowVm = CType(dataGrid1.CurrentItem, RowViewModel)
        End If
        If dataGrid1.CurrentColumn IsNot Nothing Then
            focusedColumnName = dataGrid1.CurrentColumn.FieldName
        End If
    End Sub


    ''' <summary>
    ''' Top and Bottom move the focused row, while Index and NewItem only scroll. A negative index,
    ''' or a list index that yields a negative handle, is ignored. Any exception is logged and not
    ''' rethrown.
    ''' </summary>
    Private Sub OnScrollGrid(ByVal index As Integer, ByVal scrollposition As MdeScrollPosition)
        Try
            Select Case scrollposition

                Case MdeScrollPosition.Top
                    tableView1.MoveFirstRow()
                Case MdeScrollPosition.Bottom
                    tableView1.MoveLastRow()
                Case MdeScrollPosition.Index
                    If index >= 0 Then
                        Dim rowhandle As Integer = dataGrid1.GetRowHandleByListIndex(index)
                        If rowhandle >= 0 Then
                            tableView1.ScrollIntoView(rowhandle)
                        End If
                    End If
                Case MdeScrollPosition.NewItem
                    tableView1.ScrollIntoView(GridControl.NewItemRowHandle)
            End Select
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When focus reaches this control on the button named "HamburgerButton", keyboard focus is
    ''' moved on to the table view.
    ''' </summary>
    Private Sub DataFieldMultiEdit_GotFocus(sender As Object, e As RoutedEventArgs) Handles Me.GotFocus
        Dim focusedElement As Object = Keyboard.FocusedElement
        Dim fe As System.Windows.Controls.Button = TryCast(focusedElement, System.Windows.Controls.Button)
        If fe IsNot Nothing Then
            If fe.Name = "HamburgerButton" Then
                Keyboard.Focus(Me.tableView1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set at the end of the first Loaded. Because WPF can raise Loaded more than once, for example
    ''' after re-parenting, it keeps the layout restore and the shortcut registration to a single
    ''' run.
    ''' </summary>
    Private _loadedExecuted As Boolean
    Private Sub DataFieldMultiEdit_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
        If ViewModel IsNot Nothing Then
            ' The initial keyboard focus is applied only once per view model, tracked by
            ' DoneFirstFocus. Without HasFirstFocus, the new-item row and the first tab-stop
            ' column are focused on every Loaded.
            If ViewModel.HasFirstFocus Then
                If Not ViewModel.DoneFirstFocus Then
                    OnSetKeyboardFocus(Me, False)
                    ViewModel.DoneFirstFocus = True
                End If
            Else
                tableView1.FocusedRowHandle = DataControlBase.NewItemRowHandle
                FocusToColumn("")
            End If
            If ButtonBar1 IsNot Nothing Then
                ' Gives the button bar's view model the parent view model and this view model.
                ButtonBar1.ViewModel.ParentViewModel = ViewModel.ParentViewModel
                ButtonBar1.ViewModel.MDEEViewModel = ViewModel
            End If
            ' Runs without a refresh because ButtonBar1.Refresh is called at the end of this
            ' handler.
            ArrangeButton(False)
            If _loadedExecuted = False Then
                ' The saved layout is restored before the loop below, so a restored layout cannot
                ' make a forbidden column visible again.
                OnLayoutConfigToDialog()
            End If
            For Each col As GridColumn In dataGrid1.Columns
                ' Each grid column is expected to carry a ColumnViewModel as DataContext.
                Dim cvm As ColumnViewModel = CType(col.DataContext, ColumnViewModel)
                If cvm.IsForbidden Then
                    col.Visible = False
                End If
            Next
            If Not _loadedExecuted AndAlso ViewModel.Part.FunctionSet IsNot Nothing Then

                ' Registers keyboard shortcuts once, for functions that have a shortcut and are
                ' not of type Link.
                For Each function_sc As Global.Renlarex.Shared.RealTimeData.Common.Function In ViewModel.Part.FunctionSet.Functions.Where(Function(x) x IsNot Nothing AndAlso (Not x.FunctionShortcut = Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionShortcut.None) AndAlso (Not x.Type = Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionBehavior.Link))
                    ' The shortcut value holds the modifier in the thousands and the key below
                    ' that. Example: 2044 gives ModifierKeys value 2 (2044 \ 1000) and Key value
                    ' 44 (2044 Mod 1000).
                    Dim modifierKey As ModifierKeys = CType(CInt(function_sc.FunctionShortcut) \ 1000, ModifierKeys)
                    Dim shortcutKey As Key = CType((CInt(function_sc.FunctionShortcut) Mod 1000), Key)
                    ' Each gesture runs the view model's ButtonShortcutTriggeredCommand with the
                    ' Function as its parameter. The bindings sit on this control, so they fire
                    ' while focus is inside it.
                    Dim shortcutBinding As InputBinding = New InputBinding(CType(Me.DataContext, DataFieldMultiEditViewModel).ButtonShortcutTriggeredCommand, New KeyGesture(shortcutKey, modifierKey))
                    shortcutBinding.CommandParameter = function_sc
                    Me.InputBindings.Add(shortcutBinding)
                Next
            End If
        End If

        ' Runs even when there is no view model. The flag is set last, so a failure earlier in the
        ' handler leaves the first-load work to be repeated.
        ButtonBar1.Refresh()
        _loadedExecuted = True
    End Sub

    ''' <summary>
    ''' Previews keys before the grid and its editors see them. This applies only when the active
    ''' cell editor is a DataClassEdit and the key did not come from a rich edit control, which is
    ''' detected through the KeyCodeConverter's templated parent. Return, Tab and Escape are then
    ''' passed to the editor's own handler if the current column has a DataClass, and F4 is
    ''' swallowed.
    ''' </summary>
    Private Sub DataFieldMultiEdit_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles Me.PreviewKeyDown


        'In case wouid be handeld again during return
        Dim activeEditor As DataClassEdit = TryCast(tableView1.ActiveEditor, DataClassEdit)

        Dim richEdit As MyRichEditControl = Nothing

        If e.OriginalSource IsNot Nothing Then
            Dim arg As DevExpress.Xpf.RichEdit.Controls.Internal.KeyCodeConverter = TryCast(e.OriginalSource, DevExpress.Xpf.RichEdit.Controls.Internal.KeyCodeConverter)
            If arg IsNot Nothing Then
                If arg.TemplatedParent IsNot Nothing AndAlso TypeOf arg.TemplatedParent Is MyRichEditControl Then
                    richEdit = CType(arg.TemplatedParent, MyRichEditControl)
                End If
            End If
        End If


        If activeEditor IsNot Nothing AndAlso richEdit Is Nothing Then
            Select Case e.Key
                Case Key.Return, Key.Tab, Key.Escape
                    ' CType requires a current column; its DataContext may be something other than
                    ' a ColumnViewModel, in which case nothing is forwarded.
                    Dim cvm As ColumnViewModel = TryCast(CType(Me.dataGrid1.CurrentColumn, ColumnBase).DataContext, ColumnViewModel)
                    If cvm IsNot Nothing AndAlso cvm.DataClass IsNot Nothing Then
                        activeEditor.DataClassEdit_PreviewKeyDown(sender, e)
                    End If
                Case Key.F4
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub DataFieldMultiEdit_SizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs) Handles Me.SizeChanged
        ' Refreshes the button bar on every size change of this control.
        ButtonBar1.Refresh()
    End Sub

    Private Sub GetMenu(ByVal functionName As String, ByRef menuFunctions As Global.Renlarex.Shared.RealTimeData.Common.FunctionSet) Handles ButtonBar1.GetMenu
        ' The view model fills menuFunctions through the ByRef argument.
        ViewModel.GetMenu(functionName, menuFunctions)
    End Sub

    ''' <summary>
    ''' Maps the grid's selection count to a selection unit: more than one is MultiSelection,
    ''' exactly one is SingleSelection, and zero or a Nothing collection is None. ArrangeButton and
    ''' UpdateButtonBar pass it to PartHelper.
    ''' </summary>
    Private ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
        Get
            If dataGrid1.SelectedItems IsNot Nothing Then
                If dataGrid1.SelectedItems.Count > 1 Then
                    Return ContextMenuManager.SelectionUnit.MultiSelection
                ElseIf dataGrid1.SelectedItems.Count = 1 Then
                    Return ContextMenuManager.SelectionUnit.SingleSelection
                Else
                    Return ContextMenuManager.SelectionUnit.None
                End If
            Else
                Return ContextMenuManager.SelectionUnit.None
            End If
        End Get
    End Property

    Public Sub ArrangeButton()
        ' The public overload always refreshes the bar afterwards.
        ArrangeButton(True)
    End Sub

    ''' <summary>
    ''' Does nothing unless the view model, part, function set and function list all exist.
    ''' </summary>
    Private Sub ArrangeButton(refreshTo As Boolean)
        If ViewModel Is Nothing Then Exit Sub
        If ViewModel.Part Is Nothing Then Exit Sub
        If ViewModel.Part.FunctionSet Is Nothing Then Exit Sub
        If ViewModel.Part.FunctionSet.Functions Is Nothing Then Exit Sub


        Dim functionsToRemove As New List(Of Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionCallType)
        ' Without create permission, or when only existing data may be edited, both save functions
        ' are withheld; the delete function is withheld without delete permission. Or evaluates
        ' both operands.
        If ViewModel.Part.EditOnlyExistingData Or Not ViewModel.Part.HasCreatePermission Then
            functionsToRemove.Add(Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionCallType.SaveFieldAssignments)
            functionsToRemove.Add(Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionCallType.SaveEntity)
        End If
        If Not ViewModel.Part.HasDeletePermission Then
            functionsToRemove.Add(Global.Renlarex.Shared.RealTimeData.Common.Enumerations.FunctionCallType.DeleteEntity)
        End If

        If functionsToRemove.Count > 0 Then
            PartHelper.RemoveNotAllowedFunctions(ViewModel.Part.FunctionSet, functionsToRemove)
        End If

        Dim parentPartKey As String
        ' The function set's own KeyValue wins; the part's KeyValue is used only when that is
        ' empty.
        If ViewModel.Part.FunctionSet Is Nothing OrElse String.IsNullOrEmpty(ViewModel.Part.FunctionSet.KeyValue) Then
            parentPartKey = ViewModel.Part.KeyValue
        Else
            parentPartKey = ViewModel.Part.FunctionSet.KeyValue
        End If
        ' Secondary buttons depend on the current selection unit, so the arrangement reflects the
        ' selection at the time of the call.
        PartHelper.ArrangeSecondaryButtons(ViewModel.Host, parentPartKey, ViewModel.Part.FunctionSet, SelectionState, ButtonBar1)
        PartHelper.AddConfigItems(ViewModel.Host, ButtonBar1, parentPartKey, ViewModel.Part.FunctionSet, PartHelper.ConfigItemsFunctionFlags.AddButtonDefinitionMenu)
        ' Loaded passes False because it refreshes the bar itself at its end.
        If refreshTo Then

            ButtonBar1.Refresh()
            UpdateButtonBar()
        End If
    End Sub


    ''' <summary>
    ''' Skips work while the view model is loading or lacks functions. Each bar button whose name
    ''' matches a function gets enabled, hidden and tooltip values. Functions whose activation
    ''' starts with "$Parent" take their state from the parent part view model; all others, and
    ''' every sub-button, get it from PartHelper.ShouldEnableContextMenuItem using key fields,
    ''' selected items, selection unit and the new-row flag. A button with no matching function
    ''' keeps its state, though its sub-buttons are still evaluated.
    ''' </summary>
    Public Sub UpdateButtonBar()
        If ViewModel IsNot Nothing Then
            If ViewModel.IsLoading Then
                Return
            End If
            If ViewModel.Part Is Nothing Then Exit Sub
            If ViewModel.Part.FunctionSet Is Nothing Then Exit Sub
            If ViewModel.Part.FunctionSet.Functions Is Nothing Then Exit Sub
            Dim partVm As DataEditPartViewModel = TryCast(ViewModel.ParentViewModel, DataEditPartViewModel)

            Dim keyFields As List(Of String) = ViewModel.GetKeyFields
            For Each barButton As ButtonBar2.Button In ButtonBar1.ViewModel.Buttons
                If barButton Is Nothing Then Continue For
                Dim func As Global.Renlarex.Shared.RealTimeData.Common.Function = ViewModel.Part.FunctionSet.Functions.TryGetItem(barButton.Name)
                Dim enabled As Boolean
                Dim isHidden As Boolean = False
                Dim deactivationTooltip As String = String.Empty
                If func IsNot Nothing Then
                    If func.ActivationDefinedByFunction Is Nothing OrElse Not func.ActivationDefinedByFunction.StartsWith("$Parent") Then
                        enabled = PartHelper.ShouldEnableContextMenuItem(Nothing, ViewModel.Part.FunctionSet.Functions, func, keyFields, ViewModel.SelectedItems, SelectionState, Global.Renlarex.Shared.RealTimeData.Common.Enumerations.PartType.DataField, Nothing, isHidden, deactivationTooltip, ViewModel.IsNewRowSelected)
                    Else
                        ' Strips "$Parent" and every dot to get the parent function name. Example:
                        ' "$Parent.Save" becomes "Save", while a bare "$Parent" becomes "" and
                        ' falls back to this function's own name.
                        Dim sFunc As String = func.ActivationDefinedByFunction.Replace("$Parent", String.Empty).Replace(".", String.Empty)
                        If sFunc = String.Empty Then
                            sFunc = func.Name
                        End If
                        enabled = partVm.IsFunctionButtonEnabled(sFunc)
                        ' The first button registered for a name keeps the entry. The dictionary
                        ' is never cleared here, so entries stay for the lifetime of the control.
                        If Not _parentActivatedButtons.Keys.Contains(sFunc) Then
                            _parentActivatedButtons.Add(sFunc, barButton)

                        End If
                    End If

                    barButton.IsEnabledManual = enabled
                    barButton.IsHidden = isHidden
                    barButton.DeactivationTooltip = deactivationTooltip
                    ButtonBar1.RefreshByModel(barButton)
                End If
                For Each subButton As ButtonBar2.Button In barButton.SubButtons
                    If subButton Is Nothing Then Continue For
                    ' State is reset before each sub-button, so values from the parent button or a
                    ' previous sub-button never carry over.
                    enabled = False
                    func = ViewModel.Part.FunctionSet.Functions.TryGetItem(subButton.Name)
                    isHidden = False
                    deactivationTooltip = String.Empty
                    If func IsNot Nothing Then
                        enabled = PartHelper.ShouldEnableContextMenuItem(Nothing, ViewModel.Part.FunctionSet.Functions, func, keyFields, ViewModel.SelectedItems, SelectionState, Global.Renlarex.Shared.RealTimeData.Common.Enumerations.PartType.DataField, Nothing, isHidden, deactivationTooltip, ViewModel.IsNewRowSelected)
                        subButton.IsEnabledManual = enabled
                        subButton.IsHidden = isHidden
                        subButton.DeactivationTooltip = deactivationTooltip
                        ButtonBar1.RefreshByModel(subButton)
                    End If
                Next
            Next


            ' An empty button bar is disabled as a whole.
            ButtonBar1.IsEnabled = ButtonBar1.ViewModel.Buttons.Count > 0
            ButtonBar1.ParentSelectionState = SelectionState
            UpdateFunctionButtonVisibility()
            If _parentActivatedButtons.Count > 0 Then
                ' Removing before adding keeps exactly one subscription, however often
                ' UpdateButtonBar runs.
                RemoveHandler partVm.EnableChildFunctionEvent, AddressOf EnableFunctionFromParent
                AddHandler partVm.EnableChildFunctionEvent, AddressOf EnableFunctionFromParent
            End If

        End If
    End Sub

    ''' <summary>
    ''' Maps a parent function name to the bar button that parent-driven enabling updates.
    ''' </summary>
    Private _parentActivatedButtons As New Dictionary(Of String, ButtonBar2.Button)
    ''' <summary>
    ''' Called through the parent part view model's EnableChildFunctionEvent. Names that were not
    ''' collected by UpdateButtonBar are ignored.
    ''' </summary>
    Public Sub EnableFunctionFromParent(functioName As String, value As Boolean)
        If _parentActivatedButtons IsNot Nothing AndAlso _parentActivatedButtons.Count > 0 AndAlso
           _parentActivatedButtons.Keys.Contains(functioName) Then
            Dim barButton As ButtonBar2.Button = _parentActivatedButtons(functioName)
            barButton.IsEnabledManual = value
            ButtonBar1.RefreshByModel(barButton)
        End If
    End Sub


    ''' <summary>
    ''' Runs only while something is selected. Each row is evaluated alone: the collection holds
    ''' just the current row when PartHelper is asked, so a field's function button is shown or
    ''' collapsed according to its own row, while the selection unit still comes from the grid. The
    ''' collection is cleared after each row and reused.
    ''' </summary>
    Private Sub UpdateFunctionButtonVisibility()
        If ViewModel.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim selectedItems As New ObservableCollection(Of RowViewModel)
        For Each item As RowViewModel In ViewModel.Items
            selectedItems.Add(item)
            For Each dataField As KeyValuePair(Of String, DataFieldViewModel) In item.DataFields
                Dim dfVm As DataFieldViewModel = dataField.Value
                If dfVm IsNot Nothing AndAlso Not dfVm.FunctionButtonFunctionName = String.Empty Then
                    ' Fields whose function name matches no function keep their current
                    ' visibility.
                    Dim func As Global.Renlarex.Shared.RealTimeData.Common.Function = ViewModel.Part.FunctionSet.Functions.Where(Function(p) p.Name = dfVm.FunctionButtonFunctionName).FirstOrDefault()
                    If func IsNot Nothing Then
                        Dim isHidden As Boolean = False
                        Dim deactivationTooltip As String = String.Empty
                        Dim keyFields As List(Of String) = ViewModel.GetKeyFields()
                        ' The new-row flag is passed as False here, unlike in UpdateButtonBar.
                        Dim show As Boolean = PartHelper.ShouldEnableContextMenuItem(Nothing, ViewModel.Part.FunctionSet.Functions, func, keyFields, selectedItems, SelectionState, Global.Renlarex.Shared.RealTimeData.Common.Enumerations.PartType.DataField, Nothing, isHidden, deactivationTooltip, False)
                        If show = True Then
                            dfVm.FunctionButtonVisibility = System.Windows.Visibility.Visible
                        Else
                            dfVm.FunctionButtonVisibility = System.Windows.Visibility.Collapsed
                        End If
                    End If
                End If
            Next
            selectedItems.Clear()
        Next
    End Sub

    Private Sub ButtonBar1_Click(ByVal buttonName As String) Handles ButtonBar1.Click
        ' Both click paths run the function by button name; the Function passed to FunctionClick
        ' is not used.
        ExecuteMenuFunction(buttonName)
    End Sub

    Private Sub ButtonBar1_FunctionClick(ByVal func As Global.Renlarex.Shared.RealTimeData.Common.Function, ByVal buttonName As String) Handles ButtonBar1.FunctionClick
        ExecuteMenuFunction(buttonName)
    End Sub

    ''' <summary>
    ''' Looks the function up by name; it stays Nothing without a function set. If the view model
    ''' can execute it, the view model runs it. Otherwise a function whose activation starts with
    ''' "$Parent" is run by the parent view model under its own name. For either path, a failure
    ''' with an exception is reported with that exception, a failure with only a message is reported
    ''' as Info, and a failure with neither adds nothing.
    ''' </summary>
    Private Sub ExecuteMenuFunction(ByVal functionName As String)
        Dim infoMessage As String = String.Empty
        Dim functionException As Exception = Nothing
        Dim func As Global.Renlarex.Shared.RealTimeData.Common.Function = Nothing
        ' Processes pending dispatcher work at Render priority before the lookup and the
        ' execution.
        UIHelper.DoEvents(Windows.Threading.DispatcherPriority.Render)
        If ViewModel.Part.FunctionSet IsNot Nothing AndAlso ViewModel.Part.FunctionSet.Functions IsNot Nothing Then
            func = ViewModel.Part.FunctionSet.Functions.TryGetItem(functionName)
        End If

        ' IsFunctionExecutable also receives Nothing when no function matched.
        If ViewModel.IsFunctionExecutable(func) Then

            Dim result As Boolean = ViewModel.ExecuteFunction(Nothing,
                                                        functionName,
                                                        Nothing,
                                                        True,
                                                        infoMessage,
                                                        functionException)
            If Not result Then
                If functionException IsNot Nothing Then
                    ViewModel.AddFailure(infoMessage, functionException)
                Else
                    If Not String.IsNullOrEmpty(infoMessage) Then
                        ViewModel.AddFailure(Global.Renlarex.Core.Data.DataActionResultMessageSeverity.Info, infoMessage, String.Empty, String.Empty)
                    End If
                End If
            End If
        ElseIf func IsNot Nothing AndAlso func.ActivationDefinedByFunction IsNot Nothing AndAlso func.ActivationDefinedByFunction.StartsWith("$Parent") Then
            Dim result As Boolean = ViewModel.ParentViewModel.ExecuteFunction(Nothing, func.Name, Nothing, True, infoMessage, functionException)
            If Not result Then
                If functionException IsNot Nothing Then
                    ViewModel.AddFailure(infoMessage, functionException)
                Else
                    If Not String.IsNullOrEmpty(infoMessage) Then
                        ViewModel.AddFailure(Global.Renlarex.Core.Data.DataActionResultMessageSeverity.Info, infoMessage, String.Empty, String.Empty)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Config mode opens the same chooser through OnConfigModeStart.
    ''' </summary>
    Public Sub ShowColumnChooser()
        tableView1.ShowColumnChooser()
    End Sub

    Public Sub HideColumnChooser()
        tableView1.HideColumnChooser()
    End Sub

    ''' <summary>
    ''' Narrows the combobox entries of one cell. A missing editor or column does nothing, and a
    ''' missing row or a row without the field refreshes the column-wide entries. Only combobox
    ''' field view models are handled. With a data reference assembly, parameters are built from the
    ''' field's parameter string and the service or the printer list is asked for allowed values;
    ''' otherwise the field refreshes its entries asynchronously.
    ''' </summary>
    Public Sub ChangeDataRefDynamic(editor As ComboBoxEdit, columnVm As ColumnViewModel, rowVm As RowViewModel)
        If editor Is Nothing Then
            Return
        End If
        If columnVm Is Nothing Then
            Return
        End If
        If rowVm Is Nothing Then
            columnVm.RefreshComboBoxEntriesAsync().VoidAwait()
            Return
        End If
        If rowVm.DataFields.ContainsKey(columnVm.Name) Then
            Dim comboVm As DataFieldComboboxViewModel
            Dim dataFieldVm As DataFieldViewModel = rowVm.DataFields(columnVm.Name)
            comboVm = TryCast(dataFieldVm, DataFieldComboboxViewModel)
            If dataFieldVm Is Nothing OrElse comboVm Is Nothing Then
                Return
            End If
            If Not String.IsNullOrEmpty(dataFieldVm.DataReferenceServiceAssemblyName) Then
                Dim dll As String = String.Empty
                Dim className As String = String.Empty
                Dim parameters As Global.Renlarex.Shared.RealTimeData.Common.NamedParameters = Nothing
                Dim namedParams As Global.Renlarex.Shared.RealTimeData.Common.NamedParameters = Nothing
                Dim returnCancel As Boolean = False
                Dim message As String = String.Empty
                CallDataReferenceParameters(dll, className, parameters, dataFieldVm, rowVm)
                ' With no assembly name from CallDataReferenceParameters, the editor is left
                ' untouched.
                If Not String.IsNullOrEmpty(dll) Then
                    ' For this named data reference, the paper sources come from the parent's
                    ' printer list filtered by the first parameter's value. With no parameters,
                    ' namedParams stays Nothing and the editor's ItemsSource is cleared below.
                    If comboVm.Metadata.DataReference IsNot Nothing AndAlso comboVm.Metadata.DataReference.Name = "dtrPapierschacht" Then
                        If parameters IsNot Nothing AndAlso parameters.Count > 0 Then
                            Dim SelectedPrinterBin As String = parameters.Item(0).Value
                            namedParams = comboVm.ParentViewModel.PrintersAvailable.FilterPaperSourcesEntries(SelectedPrinterBin)

                        End If
                    Else
                        namedParams = ViewModel.ParentViewModel.CallDataReference(dll, className, parameters, returnCancel, message)
                    End If

                    ' returnCancel is set only by CallDataReference; a cancel shows the returned
                    ' message as Info and leaves the entries as they were.
                    If Not returnCancel Then
                        If namedParams Is Nothing Then
                            editor.ItemsSource = Nothing
                        Else
                            ' Keeps column entries in their original order when their key is the
                            ' field's current value or equals any returned value. Example: column
                            ' keys A, B, C, current value B and returned values C give B, C.
                            ' Keeping the current value leaves the selected entry in the list even
                            ' if the service did not return it.
                            Dim entriesToInsert As List(Of DataFieldComboBoxEntry) = New List(Of DataFieldComboBoxEntry)
                            For i As Integer = 0 To columnVm.ComboboxEntries.Count - 1
                                Dim entry = columnVm.ComboboxEntries(i)
                                If entry.IndexedKey = dataFieldVm.Value Then
                                    entriesToInsert.Add(entry)
                                    Continue For
                                End If
                                For Each namedParam As Global.Renlarex.Shared.RealTimeData.Common.NamedParameter In namedParams
                                    If entry.IndexedKey = namedParam.Value Then
                                        entriesToInsert.Add(entry)
                                        Exit For
                                    End If
                                Next
                            Next

                            ' Clear and AddRange run with notifications suppressed, so the list
                            ' does not notify for the intermediate empty state.
                            Using (comboVm.Entries.SuppressNotifications())
                                comboVm.Entries.Clear()
                                comboVm.Entries.AddRange(entriesToInsert)
                            End Using
                            ' Marks the entries as a filtered subset rather than the full column
                            ' list.
                            comboVm.EntriesFiltered = True

                        End If
                    Else
                        If Not String.IsNullOrEmpty(message) Then
                            ViewModel.AddFailure(Global.Renlarex.Core.Data.DataActionResultMessageSeverity.Info, message, String.Empty, String.Empty)
                        End If
                    End If
                End If

            Else
                ' Passes this control's view model, as the base type, to the asynchronous refresh.
                comboVm.RefreshEntriesAsync(DirectCast(ViewModel, DataFieldViewModel)).VoidAwait()
            End If
        Else
            columnVm.RefreshComboBoxEntriesAsync().VoidAwait()
        End If

    End Sub

    ''' <summary>
    ''' Splits the parameter string on ';', with '"' as the quote character, and uses only trimmed
    ''' items wrapped in brackets. Three forms resolve a field: [$Parent.X] reads X from the row's
    ''' parent part; [Name(i).X] reads X from row i when Name equals this view model's Name; [X]
    ''' reads X from the current row. Each resolved field becomes a NamedParameter with its value
    ''' and simple data type, and unresolved items are skipped.
    ''' </summary>
    Private Sub CallDataReferenceParameters(ByRef dllName As String, ByRef className As String, ByRef parameters As Global.Renlarex.Shared.RealTimeData.Common.NamedParameters, vm As DataFieldViewModel, rvm As RowViewModel)
        parameters = New Global.Renlarex.Shared.RealTimeData.Common.NamedParameters
        dllName = vm.DataReferenceServiceAssemblyName
        className = vm.DataReferenceServiceClassName
        If Not String.IsNullOrEmpty(vm.DataReferenceServiceParameters) Then
            Dim params As String() = Global.Renlarex.Shared.RealTimeData.Common.Utilities.SeparatedListParser.GetItems(vm.DataReferenceServiceParameters, ";"c, """"c)
            For Each strPar In params
                Dim param As String = String.Empty
                strPar = strPar.Trim()
                If strPar.StartsWith("[") And strPar.EndsWith("]") Then
                    param = strPar.Substring(1, strPar.Length - 2)
                End If
                If Not String.IsNullOrEmpty(param) Then
                    Dim paramVm As DataFieldViewModel = Nothing
                    If param.Contains("$Parent") Then
                        ' Drops everything up to "$Parent" plus one separator character. Example:
                        ' "$Parent.Field1" gives 0 + 7 + 1 = 8, leaving "Field1".
                        param = param.Substring(param.IndexOf("$Parent") + "$Parent".Length + 1)
                        If rvm.ParentPartViewModel.DataFields.ContainsKey(param) Then
                            paramVm = rvm.ParentPartViewModel.DataFields(param)
                        End If
                    ElseIf param.Contains("(") And param.Contains(")") Then
                        Dim p1 As Integer = param.IndexOf("(")
                        Dim p2 As Integer = param.IndexOf(")")
                        ' Example: "Grid(2).Col" gives p1 = 4, p2 = 6 and indexStr "2". If "Grid"
                        ' is this view model's Name, Substring(8, 11 - 6 - 2) leaves "Col".
                        Dim indexStr As String = param.Substring(p1 + 1, p2 - p1 - 1)
                        If (param.Substring(0, p1) = ViewModel.Name) Then
                            param = param.Substring(p2 + 2, param.Length - p2 - 2)
                            Dim index As Integer
                            ' "$IndexSelected", in any case, selects the current row through the
                            ' -1 index.
                            If indexStr.Equals("$IndexSelected", StringComparison.OrdinalIgnoreCase) Then
                                index = -1
                            Else
                                ' A failed parse leaves index at 0, so any other non-numeric index
                                ' reads the first row; a literal "-1" also selects the current
                                ' row.
                                Integer.TryParse(indexStr, index)
                            End If
                            If index = -1 Then
                                If rvm.DataFields.ContainsKey(param) Then
                                    paramVm = rvm.DataFields(param)
                                End If
                            ElseIf ViewModel.Items(index).DataFields.ContainsKey(param) Then
                                paramVm = ViewModel.Items(index).DataFields(param)
                            End If
                        End If
                    ElseIf rvm.DataFields.ContainsKey(param) Then
                        paramVm = rvm.DataFields(param)
                    End If

                    If paramVm IsNot Nothing Then
                        Dim value = paramVm.Value
                        Dim namedPar = New Global.Renlarex.Shared.RealTimeData.Common.NamedParameter
                        ' The parameter name is the field name left after the prefix is stripped,
                        ' not the bracketed text.
                        namedPar.Name = param
                        namedPar.Value = value
                        namedPar.DataType = Global.Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(paramVm.DataType)
                        parameters.Add(namedPar)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub OnConfigModeStart()
        ' Starting config mode only opens the column chooser; ending it saves the layout.
        tableView1.ShowColumnChooser()
    End Sub

    Private Sub OnLayoutConfigFromDialog()
        Dim xml As String = ""
        ' The layout is stored under the view model's Name, and only when the parent is a
        ' DataEditPartViewModel.
        If ViewModel.ParentViewModel IsNot Nothing AndAlso TypeOf ViewModel.ParentViewModel Is DataEditPartViewModel Then
            OnLayoutStringFromDialog(xml)
            CType(ViewModel.ParentViewModel, DataEditPartViewModel).SetConfigValue(ViewModel.Name, xml)
        End If
    End Sub

    Private Sub OnLayoutStringFromDialog(ByRef xml As String)
        Using ms As New System.IO.MemoryStream()
            ' Unless columns auto-size, each column's displayed width is copied into Width, so the
            ' saved layout holds the widths as they appear on screen.
            If Not CType(dataGrid1.View, TableView).AutoWidth Then
                For Each col As GridColumn In dataGrid1.Columns
                    If Not Double.IsNaN(col.ActualWidth) AndAlso col.Width <> col.ActualWidth Then
                        col.Width = col.ActualWidth
                    End If
                Next
            End If
            dataGrid1.SaveLayoutToStream(ms)
            ' The stream is rewound after writing, so the reader starts at the beginning of the
            ' saved layout.
            ms.Seek(0, System.IO.SeekOrigin.Begin)
            Dim sr As New System.IO.StreamReader(ms, System.Text.Encoding.UTF8)
            xml = sr.ReadToEnd()
        End Using
    End Sub

    Private Sub OnLayoutConfigToDialog()
        ' The stored XML is copied to ConfigXML even when it is Nothing, and the grid is restored
        ' only when it exists.
        Dim xml As String = (CType(ViewModel.ParentViewModel, DataEditPartViewModel)).TryGetConfigValue(ViewModel.Name)
        ViewModel.ConfigXML = xml
        If xml IsNot Nothing Then
            OnLayoutStringToDialog(xml)
        End If
    End Sub

    Private Sub OnLayoutStringToDialog(ByVal xml As String)
        Using ms As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(xml))
            ms.Seek(0, System.IO.SeekOrigin.Begin)
            dataGrid1.RestoreLayoutFromStream(ms)
        End Using
        ' After the restore, MyTableView re-evaluates its column visibility; Loaded then hides
        ' forbidden columns as well.
        CType(dataGrid1.View, MyTableView).RefreshColumnVisibility()
    End Sub

    Private Sub OnConfigModeEnd()
        ' Saves the layout when config mode ends; errors here propagate, unlike in OnSaveConfig.
        OnLayoutConfigFromDialog()
    End Sub

    Private Sub OnSaveConfig()
        ' Any error while saving is swallowed, so a failed save leaves no trace.
        Try
            OnLayoutConfigFromDialog()
        Catch
        End Try
    End Sub


    Private Sub ClipboardCutPosition_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        ' The clipboard menu items and the routed command handlers below hand the same operations
        ' to GridControlCopyPasteOperations; cut and delete also pass the view model.
        GridControlCopyPasteOperations.CutRows(ViewModel, tableView1)
    End Sub

    Private Sub ClipboardCopyPosition_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        GridControlCopyPasteOperations.CopyingRows(tableView1)
    End Sub

    Private Sub ClipboardPastePosition_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        GridControlCopyPasteOperations.PasteRows(tableView1)
    End Sub

    Private Sub SelectAllPositions_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        GridControlCopyPasteOperations.SelectAll(tableView1)
    End Sub

    Private Sub DeletePosition_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        ' The third argument is False for both delete paths.
        GridControlCopyPasteOperations.DeleteRows(ViewModel, tableView1, False)
    End Sub

    Private Sub CopyCommandBinding_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        GridControlCopyPasteOperations.CopyingRows(tableView1)
    End Sub

    Private Sub CutCommandBinding_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        GridControlCopyPasteOperations.CutRows(ViewModel, tableView1)
    End Sub

    Private Sub PasteCommandBinding_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        GridControlCopyPasteOperations.PasteRows(tableView1)
    End Sub

    Private Sub DeleteCommandBinding_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        GridControlCopyPasteOperations.DeleteRows(ViewModel, tableView1, False)
    End Sub

    Private Sub CopyCommandBinding_CanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        ' Each CanExecute asks the grid and marks the event handled, so the routed command query
        ' stops at this control.
        e.CanExecute = Me.dataGrid1.CanExecuteCopyToClipboard()
        e.Handled = True
    End Sub

    Private Sub CutCommandBinding_CanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = Me.dataGrid1.CanExecuteChangeFromClipboard()
        e.Handled = True
    End Sub

    Private Sub PasteCommandBinding_CanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = Me.dataGrid1.CanExecuteInputFromClipboard()
        e.Handled = True
    End Sub

    Private Sub DeleteCommandBinding_CanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = Me.dataGrid1.CanExecuteDelete()
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Replaces the caller's list with the Name of each visible column, in the order the view shows
    ''' them.
    ''' </summary>
    Private Sub OnGetVisibleOrderedColumns(fields As List(Of String))
        fields.Clear()
        For Each c As GridColumn In tableView1.VisibleColumns
            fields.Add(c.Name)
        Next
    End Sub

    Private Sub MyGridControl_OnDXSerializer_AllowProperty(sender As Object, e As AllowPropertyEventArgs)
        ' Keeps the grid's FilterString out of layout serialization, so a saved and restored
        ' layout carries no filter.
        If (DataControlBase.FilterStringProperty.Equals(e.DependencyProperty)) Then
            e.Allow = False
        End If
    End Sub
End Class
End Namespace
