' Extends the grid so that its bands are generated from a bound list of band items through a data
' template, and forwards grid events to the multi-edit view model and the parent view. The preview
' handlers record in flags whether the last input came from the keyboard, a navigation key or the
' mouse. The current-item and selection handlers read those flags to decide whether to force the
' selection onto the focused row and whether to delay the button bar update through a timer. Size
' changes switch between stretching columns and freezing bands at the left. The clipboard methods
' allow copy, paste and delete based on editor state and view model flags, and copying builds
' text, spreadsheet XML and HTML forms of the selected rows.
Imports System.Collections.Specialized
Imports DevExpress.Xpf.Grid
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports System.Windows.Input
Imports Renlarex.Core.Logging
Imports System.Timers


Namespace [Shared].Controls.DataFieldMultiEdit


Partial Friend Class MyGridControl
    Inherits GridControl

    ''' <summary>
    ''' The preview key and mouse handlers keep this flag and _keyPressed mutually exclusive, so the
    ''' most recent input kind wins.
    ''' </summary>
    Private _mousePressed As Boolean
    ''' <summary>
    ''' True only when the last key was Tab, Shift+Tab, Return, Page Down, Page Up or an arrow key;
    ''' any mouse press clears it.
    ''' </summary>
    Private _navigationKeyPressed As Boolean
    Private _keyPressed As Boolean
    ''' <summary>
    ''' Delays the button bar update after keyboard selection changes; SelectionChanged sets its
    ''' interval each time it starts the timer.
    ''' </summary>
    Private ReadOnly _keypressTimer As Timers.Timer
    Private _ParentView As DataFieldMultiEdit
    Private _IsFocusSetManually As Boolean
    ''' <summary>
    ''' Blocks a second paste while one is running and makes the paste, change and delete checks
    ''' return False until the paste ends.
    ''' </summary>
    Private _isPasting As Boolean

    ''' <summary>
    ''' Assigning BandsSource rebuilds the Bands collection through OnBandedSourcePropertyChanged.
    ''' </summary>
    Public Shared ReadOnly BandsSourceProperty As DependencyProperty = DependencyProperty.Register("BandsSource", GetType(Global.System.Collections.Generic.IList(Of BandItem)), GetType(MyGridControl), New PropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf OnBandedSourcePropertyChanged)))
    ''' <summary>
    ''' The loaded content of this template must be a ContentControl that wraps a GridControlBand;
    ''' it is loaded once for each band item.
    ''' </summary>
    Public Shared ReadOnly BandTemplateProperty As DependencyProperty = DependencyProperty.Register("BandTemplate", GetType(DataTemplate), GetType(MyGridControl), New PropertyMetadata(Nothing))

    Private Delegate Sub SelectionChangedCallback()

    Public Property ParentView As DataFieldMultiEdit
        Get
            Return _ParentView
        End Get
        Set(ByVal value As DataFieldMultiEdit)
            _ParentView = value
        End Set
    End Property

    Public Property IsFocusSetManually As Boolean
        Get
            Return _IsFocusSetManually
        End Get
        Set(ByVal value As Boolean)
            _IsFocusSetManually = value
        End Set
    End Property

#Region "Konstruktor"

    Public Sub New()

        _mousePressed = False
        _keyPressed = False
        _keypressTimer = New Timers.Timer
        ' The handler is attached once here; the timer only runs after SelectionChanged starts it.
        AddHandler _keypressTimer.Elapsed, AddressOf OnTimedEvent

    End Sub

#End Region

#Region "Properties"

    Public Property BandsSource As Global.System.Collections.Generic.IList(Of BandItem)
        Get
            Return CType(GetValue(BandsSourceProperty), Global.System.Collections.Generic.IList(Of BandItem))
        End Get
        Set(ByVal value As Global.System.Collections.Generic.IList(Of BandItem))
            Me.SetValue(BandsSourceProperty, value)
        End Set
    End Property


    Public Property BandTemplate As DataTemplate
        Get
            Return CType(GetValue(BandTemplateProperty), DataTemplate)
        End Get
        Set(ByVal value As DataTemplate)
            Me.SetValue(BandTemplateProperty, value)
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Moves the collection-change subscription from the old list to the new one and rebuilds the
    ''' bands in between. A list that does not implement INotifyCollectionChanged is still used for
    ''' the rebuild, but later edits to it are not picked up.
    ''' </summary>
    Private Shared Sub OnBandedSourcePropertyChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim grid As MyGridControl = DirectCast(d, MyGridControl)

        If Not (e.OldValue Is Nothing) Then
            Dim o As INotifyCollectionChanged = TryCast(e.OldValue, INotifyCollectionChanged)
            If o IsNot Nothing Then
                RemoveHandler o.CollectionChanged, AddressOf grid.OnBandedSourceCollectionChanged
            End If
        End If

        grid.OnBandedSourceChanged(e)

        If Not (e.NewValue Is Nothing) Then
            Dim n As INotifyCollectionChanged = TryCast(e.NewValue, INotifyCollectionChanged)
            If n IsNot Nothing Then
                AddHandler n.CollectionChanged, AddressOf grid.OnBandedSourceCollectionChanged
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any add, remove, move or reset in the bound list triggers a full rebuild, not an incremental
    ''' update.
    ''' </summary>
    Private Sub OnBandedSourceCollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs)
        Me.OnBandedSourceChanged()
    End Sub

    ''' <summary>
    ''' Bands is cleared before anything else, so a null BandsSource leaves the grid with no bands.
    ''' If a template fails, the error is logged and rethrown, and only the bands added before that
    ''' item remain.
    ''' </summary>
    Private Overloads Sub OnBandedSourceChanged()
        Bands.Clear()

        If BandsSource Is Nothing Then
            Exit Sub
        End If

        For Each item In BandsSource
            ' LoadContent creates a new element tree on each call, so each band item gets its own
            ' band control.
            Dim GridColumnContentControl = TryCast(BandTemplate.LoadContent(), ContentControl)
            If (GridColumnContentControl Is Nothing) Then
                Dim x = New Exception("Template nicht gefunden für Band: " & item.BandHeader)
                TraceLog.Logger.LogError(x)
                Throw x
            End If

            Dim bandControl As GridControlBand = TryCast(GridColumnContentControl.Content, GridControlBand)
            ' Detaches the band from its template wrapper so that the wrapper no longer holds it
            ' when it is added to Bands.
            GridColumnContentControl.Content = Nothing
            If (bandControl Is Nothing) Then
                Dim x = New Exception("Ungültiges Template für Band: " & item.BandHeader)
                TraceLog.Logger.LogError(x)
                Throw x
            End If
            bandControl.Name = item.BandName
            ' Bindings inside the band template resolve against the BandItem, and OnSizeChanged
            ' later reads that BandItem back from this DataContext.
            bandControl.DataContext = item

            Bands.Add(bandControl)
        Next

    End Sub

    Private Overloads Sub OnBandedSourceChanged(ByVal e As DependencyPropertyChangedEventArgs)
        Me.OnBandedSourceChanged()
    End Sub

    ''' <summary>
    ''' Reports every current-row change to the view model. Only when the change came from a
    ''' navigation key does it also force the selection to follow the focused row.
    ''' </summary>
    Private Sub MyGridControl_CurrentItemChanged(sender As Object, e As CurrentItemChangedEventArgs) Handles MyBase.CurrentItemChanged

        Dim myGrid As MyGridControl = CType(sender, MyGridControl)

        Dim view As MyTableView = CType(myGrid.View, MyTableView)
        Dim GridViewModel As DataFieldMultiEditViewModel = CType(myGrid.DataContext, DataFieldMultiEditViewModel)
        ' CType passes Nothing through, so either row may be Nothing.
        Dim participant As RowViewModel = CType(e.NewItem, RowViewModel)
        Dim oldParticipant As RowViewModel = CType(e.OldItem, RowViewModel)

        GridViewModel.CurrentItemChanged(oldParticipant, participant)
        
        If _navigationKeyPressed AndAlso myGrid.CurrentColumn IsNot Nothing Then
            ' If the focused column has no ColumnViewModel as its data context, the handler ends
            ' here.
            Dim vm As ColumnViewModel = TryCast(myGrid.CurrentColumn.DataContext, ColumnViewModel)
            If vm Is Nothing Then
                Exit Sub
            End If

            If participant IsNot Nothing Then
                ' The selection is reset only when the new row has a field for the focused column
                ' and the first selected item is a different row. The grid then ends up with only
                ' the new row selected.
                If participant.DataFields.ContainsKey(vm.Name) Then
                    If myGrid.ParentView.ViewModel.SelectedItems.Count > 0 AndAlso myGrid.ParentView.ViewModel.SelectedItems(0).UuidValue <> participant.UuidValue Then
                        ' Da die Selektion im GridControl/Grid irgendwann nicht mehr so will wie ich,
                        ' wird unabhängig von der Position der Fokussierten Zelle bei einem ItemWechsel ausgewählt
                        view.DataControl.UnselectAll()
                        ' Damit der Wechsel nach UnselectAll funktioniert, muss es für das GridControl gemacht werden
                        view.DataControl.SelectedItem = participant
                    End If
                End If
            Else
                ' When navigation lands on no row, any existing selection is cleared.
                If myGrid.ParentView.ViewModel.SelectedItems.Count > 0 Then
                    view.DataControl.UnselectAll()
                End If
            End If
        End If

    End Sub

    Private Sub MyGridControl_CurrentColumnChanged(sender As Object, e As CurrentColumnChangedEventArgs) Handles MyBase.CurrentColumnChanged

        ' When Enter is set to move to the next column and Return is held, a column that is not a
        ' tab stop is skipped by moving one more cell, and the editor is not opened.
        If View.EnterMoveNextColumn Then
            If Keyboard.IsKeyDown(Key.Return) OrElse Keyboard.IsKeyDown(Key.Return) Then
                If Not e.NewColumn.TabStop Then
                    View.MoveNextCell()
                    Exit Sub
                End If
            End If
        End If

        ' While the left mouse button is down, no editor is opened and the click is left to the
        ' grid.
        If Mouse.LeftButton = MouseButtonState.Pressed Then
            Exit Sub
        End If

        If Me.View.IsVisible Then
            ' Otherwise the editor of the newly current cell opens immediately, but only while the
            ' view is visible.
            Me.View.ShowEditor(True)
        End If

    End Sub

    ''' <summary>
    ''' Keyboard-driven changes restart the timer, so the button bar updates once after a burst of
    ''' key presses; other changes update it at once. Setting Interval on an enabled
    ''' System.Timers.Timer resets its countdown. Example: three arrow presses at 0, 200 and 400 ms
    ''' cause one update at about 900 ms. _keyPressed stays set until the next mouse press, so later
    ''' selection changes that keys did not cause are also deferred.
    ''' </summary>
    Private Sub MyGridControl_SelectionChanged(sender As Object, e As GridSelectionChangedEventArgs) Handles MyBase.SelectionChanged
        If Not _mousePressed AndAlso _keyPressed AndAlso _keypressTimer IsNot Nothing Then
            _keypressTimer.Interval = 500
            _keypressTimer.Start()
        Else
            If ParentView IsNot Nothing Then
                ParentView.UpdateButtonBar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The deferred button bar update after keyboard selection changes. The timer runs on a pool
    ''' thread and fires once per start; the update goes to the dispatcher.
    ''' </summary>
    Private Sub OnTimedEvent(sender As Object, e As ElapsedEventArgs)
        ' Stopped first because AutoReset keeps its default value, which would otherwise raise
        ' Elapsed again after every interval.
        _keypressTimer.Stop()
        Dispatcher.BeginInvoke(New Action(Sub()
                                              If ParentView IsNot Nothing Then
                                                  ParentView.UpdateButtonBar()
                                              End If
                                          End Sub))
    End Sub

    ''' <summary>
    ''' Preview events arrive before the grid processes the input, so the flags already describe
    ''' this key when CurrentItemChanged and SelectionChanged fire.
    ''' </summary>
    Private Sub MyGridControl_PreviewKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.PreviewKeyDown
        _keyPressed = True
        _mousePressed = False
        ' Key.Next and Key.Prior are Page Down and Page Up.
        _navigationKeyPressed = (UIHelper.IsTabPressed(e) OrElse (UIHelper.IsShiftTabPressed(e)) OrElse New Key() {
            Key.Return, Key.Next, Key.Prior, Key.Down, Key.Up, Key.Left, Key.Right
        }.Contains(e.Key))
    End Sub

    ''' <summary>
    ''' A mouse press resets both keyboard flags, so the selection handler updates the button bar
    ''' immediately and the current-item handler leaves the selection alone.
    ''' </summary>
    Private Sub MyGridControl_PreviewMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs) Handles MyBase.PreviewMouseDown
        _keyPressed = False
        _navigationKeyPressed = False
        _mousePressed = True
    End Sub

    Private Sub OnSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged

        ' The size can change before DataContext or View is set, so both are checked before use.
        If DataContext Is Nothing Then
            Exit Sub
        End If

        If View Is Nothing Then
            Exit Sub
        End If

        ' The comparison is strict. Example: with a total metadata column width of 950, an
        ' ActualWidth of 951 stretches the columns, while 950 or 800 takes the freezing branch.
        If ActualWidth > (CType(DataContext, DataFieldMultiEditViewModel).MetadataColumnTotalWidth) Then

            ' Genug Platz, also Bänder nicht mehr "einfrieren" und mit AutoWidth füllen
            For Each band As MyGridControlBand In Bands
                band.Fixed = FixedStyle.None
            Next
            CType(Me.View, TableView).AutoWidth = True

        Else
            ' Platz reicht nicht: Bänder von links nach rechts einfrieren, so weit wie möglich

            For Each band As MyGridControlBand In Bands
                Dim columnsFixable As Boolean = True
                ' Reads back the BandItem that OnBandedSourceChanged assigned as the band's
                ' DataContext.
                Dim bandItem As BandItem = CType(band.DataContext, BandItem)
                For Each column In bandItem.Columns
                    ' Hat eigene Zeile? Dann nicht einfrieren
                    If column.Metadata.LineNumber <> 0 Then
                        columnsFixable = False
                        Exit For
                    End If
                Next
                ' Each band is judged on its own, so a band that cannot be fixed does not stop
                ' later bands from being frozen.
                band.Fixed = If(columnsFixable, FixedStyle.Left, FixedStyle.None)
            Next
            ' AutoWidth is turned off so that frozen bands keep their column widths and the rest
            ' can scroll.
            CType(Me.View, TableView).AutoWidth = False
        End If

    End Sub

    Public Function CanExecuteCopyToClipboard() As Boolean

        Dim result As Boolean = False

        ' Copying is allowed only when no cell editor is open and at least one row is selected.
        If View.ActiveEditor Is Nothing Then
            result = CType(Me.View, MyTableView).HasSelectedRows()
        End If

        Return result

    End Function

    Public Function CanExecuteInputFromClipboard() As Boolean

        Dim result As Boolean = False

        ' Unlike the change check, inserting also requires local clipboard data and permission to
        ' insert rows.
        If (Not _isPasting AndAlso View.ActiveEditor Is Nothing) Then
            Dim vm As DataFieldMultiEditViewModel = CType(DataContext, DataFieldMultiEditViewModel)
            If (vm.CanClipboardChangeData AndAlso vm.ClipboardDataExistLocal() AndAlso Not vm.IsReadOnly AndAlso vm.IsEnabled AndAlso vm.CanInsertRow) Then
                result = True
            End If
        End If

        Return result

    End Function

    Public Function CanExecuteChangeFromClipboard() As Boolean

        Dim result As Boolean = False

        If (Not _isPasting AndAlso View.ActiveEditor Is Nothing) Then
            Dim vm As DataFieldMultiEditViewModel = CType(DataContext, DataFieldMultiEditViewModel)
            ' ClipboardDataExistLocal wird im CHANGE nicht benötigt, da dort möglicherweise eingefügte Werte weitergegeben werden
            ' Sind keine Werte vorhanden halt ohne Werte aufrufen und im aufgerufenen Teil überprüfen
            If (vm.CanClipboardChangeData AndAlso Not vm.IsReadOnly AndAlso vm.IsEnabled) Then
                result = True
            End If
        End If

        Return result

    End Function

    Public Function CanExecuteDelete() As Boolean

        Dim result As Boolean = False

        ' Deleting depends only on the view model's clipboard-delete flag, apart from the paste
        ' and editor checks.
        If (Not _isPasting AndAlso View.ActiveEditor Is Nothing) Then
            Dim vm As DataFieldMultiEditViewModel = CType(DataContext, DataFieldMultiEditViewModel)
            result = vm.CanClipboardDeleteData
        End If

        Return result

    End Function

    ''' <summary>
    ''' Replaces the grid's own copy. It collects list indexes of the real rows, builds the text,
    ''' spreadsheet XML and HTML forms, and hands all of them to the view model. Handled is set only
    ''' after everything succeeds; on an exception the error is logged and Handled stays False.
    ''' </summary>
    Private Sub MyGridControl_CopyingToClipboard(ByVal sender As Object, ByVal e As CopyingToClipboardEventArgs) Handles MyBase.CopyingToClipboard

        Dim myGridControl As MyGridControl = CType(sender, MyGridControl)
        Dim vm As DataFieldMultiEditViewModel = CType(myGridControl.DataContext, DataFieldMultiEditViewModel)

        Dim listIndexeForCopy As New List(Of Integer)

        Try

            For Each rowHandle As Integer In e.RowHandles
                ' The new-item row and invalid handles have no list index, so they are left out of
                ' the index list, while the three builders still receive every handle.
                If rowHandle <> GridControl.NewItemRowHandle AndAlso rowHandle <> GridControl.InvalidRowHandle Then
                    listIndexeForCopy.Add(Me.GetListIndexByRowHandle(rowHandle))
                End If
            Next

            ' Überschriften kopieren wenn es nicht Mehrfachzellen sind, also kopieren von einem Feld oder mehrerer Felder
            Dim withHeader As Boolean = (Me.ClipboardCopyMode = ClipboardCopyMode.ExcludeHeader OrElse Me.ClipboardCopyMode = ClipboardCopyMode.None)

            Dim clipTextBuilder As New TextColumnsForClipboard(Me, CType(Me.View, TableView), CType(Me.DataContext, DataFieldMultiEditViewModel))
            Dim clipText As String = clipTextBuilder.BuildText(e.RowHandles, withHeader)

            Dim clipXmlBuilder As New XmlSpreadsheetForClipboard(Me, CType(Me.View, TableView), CType(Me.DataContext, DataFieldMultiEditViewModel))
            Dim clipXml As String = clipXmlBuilder.BuildXml(e.RowHandles, withHeader)

            Dim clipHtmlBuilder As New HtmlForClipboard(Me, CType(Me.View, TableView), CType(Me.DataContext, DataFieldMultiEditViewModel))
            Dim clipHtml As String = clipHtmlBuilder.BuildHtml(e.RowHandles, withHeader)

            vm.ClipboardCopyRows(listIndexeForCopy, clipText, clipXml, clipHtml)

            e.Handled = True

        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try

    End Sub

    Private Sub MyGridControl_PastingFromClipboard(ByVal sender As Object, ByVal e As PastingFromClipboardEventArgs) Handles MyBase.PastingFromClipboard

    End Sub

    ''' <summary>
    ''' Pasting is done by the view model, not by the grid. Finally clears the flag even if the view
    ''' model throws, so paste, change and delete become available again.
    ''' </summary>
    Public Sub PastingFromClipboardManual()

        If _isPasting = False Then
            Try
                _isPasting = True

                ' Without a focused row, nothing is pasted.
                If View.FocusedRowHandle <> GridControl.InvalidRowHandle Then
                    Dim listIndexStart As Integer
                    Dim vm As DataFieldMultiEditViewModel = CType(Me.DataContext, DataFieldMultiEditViewModel)

                    ' Wenn es keine Row gibt - listIndexStart = -1 = Neue Zeile, dann dort einfügen
                    listIndexStart = -1

                    ' Wenn es eine Row gibt, wird ab dieser Zeile eingefügt.
                    ' Einfügen sollte immer schon ab der fokusierten Zeile erfolgen, damit die fokusierte Zeile 
                    ' immer in die nachfolgende Sortierung mit einbezogen wird
                    If View.FocusedRowHandle <> GridControl.NewItemRowHandle Then
                        listIndexStart = GetListIndexByRowHandle(View.FocusedRowHandle)
                    End If

                    vm.ClipboardPasteRows(listIndexStart)
                End If

            Finally
                _isPasting = False
            End Try
        End If

    End Sub

    Private Sub MyGridControl_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles MyBase.Loaded

        ' Löschen verbieten, wenn keine Änderung per Zwischenablage erlaubt ist; per Binding geht nicht, daher hier rausnehmen
        Dim vm As DataFieldMultiEditViewModel = CType(Me.DataContext, DataFieldMultiEditViewModel)
        ' Removes the first command binding whose command is named Delete, so the grid's delete
        ' command no longer runs when clipboard changes are not allowed.
        If vm IsNot Nothing AndAlso vm.CanClipboardChangeData = False AndAlso Me.CommandBindings IsNot Nothing Then
            For Each cb As CommandBinding In Me.CommandBindings
                If CType(cb.Command, RoutedUICommand).Name = "Delete" Then
                    Me.CommandBindings.Remove(cb)
                    ' The loop is left right after Remove, so it does not go on enumerating a
                    ' collection that was just changed.
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub MyGridControl_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles MyBase.GotFocus

        ' Only when the grid itself, not one of its children, holds keyboard focus is focus passed
        ' on to the view, so that keys reach the view.
        If Keyboard.FocusedElement Is Me Then
            Keyboard.Focus(Me.View)
        End If

    End Sub

End Class

End Namespace
