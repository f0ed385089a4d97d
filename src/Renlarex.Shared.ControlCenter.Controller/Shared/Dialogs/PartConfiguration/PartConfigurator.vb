' Drives the settings dialog for a list or chart part: it builds a view model from the part's
' metadata, shows a view in a light box and writes the edited values back into the metadata on OK.
' Users move column and button items between "available" and "selected" collections and reorder
' the selected ones; on save, that order becomes the fields' Position and the buttons'
' ButtonPosition. The constructor decides whether the part is a list or a chart, and that choice
' picks the starting tab and the save routine. OK saves only after validation passes. Reset
' deletes the stored configuration and reloads the metadata instead.
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Text
Imports System.Windows
Imports System.Windows.Automation.Provider
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports MessageType = Renlarex.Shared.RealTimeData.Common.Enumerations.MessageType
Imports ValidationElements = Renlarex.Shared.RealTimeData.Common.Enumerations.ValidationElements
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.TrafficLightConfiguration
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Core.Logging

Namespace [Shared].Dialogs.PartConfiguration
    Friend Class PartConfigurator
        Inherits ConfiguratorBase

#Region "Fields"
        ''' <summary>
        ''' At most one of _listPart and _chartPart is set; if the metadata is neither type, both
        ''' stay Nothing and Save writes nothing.
        ''' </summary>
        Private _listPart As ListPart
        Private _chartPart As ChartPart
        Private _metadata As Part
        ''' <summary>
        ''' Stays Nothing when the metadata is missing, and the later guards check for that.
        ''' </summary>
        Private _model As PartConfiguratorViewModel
        Private _view As PartConfiguratorView

        ''' <summary>
        ''' Kept as a field so the traffic-light limit text boxes can be read for validation errors
        ''' and focused.
        ''' </summary>
        Private _trafficLightConfiguratorView As TrafficLightConfiguratorView
#End Region


#Region "Constructor"
        Public Sub New(part As IPartControl)
            MyBase.New(part, part.Host)
            _metadata = part.Metadata

            ' The list type is tried first, and the chart cast is only tried when that fails.
            _listPart = TryCast(part.Metadata, ListPart)
            If _listPart Is Nothing Then
                _chartPart = TryCast(part.Metadata, ChartPart)
            End If

            ' The fields above are set before this call, so any Initialize override it reaches can
            ' read them.
            Initialize()
        End Sub

#End Region

#Region "Methods"
        Protected Overrides Sub InitializeModel()
            ' Without metadata, no model is built; InitializeCommandBindings then skips binding,
            ' and OK and Reset close without doing anything.
            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return
            End If
            _model = New PartConfiguratorViewModel(_metadata, _part)
        End Sub

        Protected Overrides Sub InitializeView()
            ' Builds the light box caption as the localized "settings of" text followed by the
            ' part title in single quotes.
            Dim builder As New StringBuilder()
            builder.Append(My.Resources.Resources.SettingsOf)
            builder.Append(" '")
            builder.Append(_part.Metadata.Title)
            builder.Append("'")
            ' Must run before CreateLightBox so that _view exists when it is handed over.
            CreateView()

            CreateLightBox(builder.ToString(), _view)
        End Sub

        Private Sub CreateView()
            ' The traffic-light editor is narrowed to 320 units and given a 10-unit bottom margin
            ' before it is placed in the details panel.
            _trafficLightConfiguratorView = New TrafficLightConfiguratorView()
            _trafficLightConfiguratorView.TrafficLightGrid.Width = 320
            _trafficLightConfiguratorView.TrafficLightControlsPanel.Margin = New Thickness(0, 0, 0, 10)

            _view = New PartConfiguratorView()
            _view.TrafficLightDetailsPanel.Children.Add(_trafficLightConfiguratorView)
            _view.DataContext = _model
            ' The chart-specific section binds to its own sub-model, and the rest of the view
            ' binds to the whole model.
            _view.ChartSpecific.DataContext = _model.ChartSpecific
            ' Lists open on the columns tab; charts, and any other part type, open on the general
            ' chart tab.
            If _listPart IsNot Nothing Then
                _view.SelectColumnsTab()
            Else
                _view.SelectChartGeneralTab()
            End If
            AddHandler _view.KeyDown, AddressOf OnKeyDown
        End Sub

        Protected Overrides Sub InitializeCommandBindings()
            'Event handler
            If _view Is Nothing Or _model Is Nothing Then
                Return
            End If

            ' Each routed command is tied to a handler pair on the view, so buttons or key
            ' gestures anywhere inside the view reach this class.
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.AddColumnsCommand, AddressOf AddColumnsCommand_Executed, AddressOf AddColumnsCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.RemoveColumnsCommand, AddressOf RemoveColumnsCommand_Executed, AddressOf RemoveColumnsCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ColumnPositionUpCommand, AddressOf ColumnPositionUpCommand_Executed, AddressOf ColumnPositionUpCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ColumnPositionDownCommand, AddressOf ColumnPositionDownCommand_Executed, AddressOf ColumnPositionDownCommand_CanExecute))

            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.AddButtonsCommand, AddressOf AddButtonsCommand_Executed, AddressOf AddButtonsCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.RemoveButtonsCommand, AddressOf RemoveButtonsCommand_Executed, AddressOf RemoveButtonsCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ButtonsPositionUpCommand, AddressOf ButtonsPositionUpCommand_Executed, AddressOf ButtonsPositionUpCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ButtonsPositionDownCommand, AddressOf ButtonsPositionDownCommand_Executed, AddressOf ButtonsPositionDownCommand_CanExecute))

            _view.CommandBindings.Add(New CommandBinding(DialogCommands.ResetCommand, AddressOf ResetCommand_Executed, AddressOf ResetCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(DialogCommands.OkCommand, AddressOf OkCommand_Executed, AddressOf OkCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(DialogCommands.CancelCommand, AddressOf CancelCommand_Executed, AddressOf CancelCommand_CanExecute))
        End Sub

        Public Sub AddColumnsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ' Moves the items highlighted in the available list into the selected collection. The
            ' argument order (source first, target second) decides the direction.
            RemoveFields(_view.ColumnsSelector.ListBoxAvailableColumns, _view.ColumnsSelector.ListBoxSelectedColumns, _model.AvailableColumns, _model.SelectedColumns)
        End Sub

        Public Sub AddColumnsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            ' Every CanExecute handler here returns True, so the buttons are never disabled; the
            ' move methods handle empty selections themselves.
            e.CanExecute = True
        End Sub

        Public Sub RemoveColumnsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            RemoveColumns()
        End Sub

        Public Sub RemoveColumnsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub ColumnPositionUpCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ColumnPositionUp()
        End Sub

        Public Sub ColumnPositionUpCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub ColumnPositionDownCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ColumnPositionDown()
        End Sub

        Public Sub ColumnPositionDownCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub AddButtonsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ' Same as adding columns, but for buttons: the highlighted available buttons go to the
            ' selected collection.
            RemoveFunctions(_view.ButtonsSelector.ListBoxAvailableFunctions, _view.ButtonsSelector.ListBoxSelectedFunctions, _model.AvailableButtons, _model.SelectedButtons)
        End Sub

        Public Sub AddButtonsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub RemoveButtonsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            RemoveFunctions()
        End Sub

        Public Sub RemoveButtonsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub ButtonsPositionUpCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ButtonsPositionUp()
        End Sub

        Public Sub ButtonsPositionUpCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub ButtonsPositionDownCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ButtonsPositionDown()
        End Sub

        Public Sub ButtonsPositionDownCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub OkCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            HandleCloseOnTrue()
        End Sub

        Public Sub OkCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Public Sub CancelCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            HandleCloseOnFalse()
        End Sub

        Public Sub CancelCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub OnKeyDown(sender As Object, e As KeyEventArgs)
            If e.Key = Key.F1 Then
                ' Marking the key as handled stops F1 from routing further, and the help topic
                ' "PartConfig" is opened through the host.
                e.Handled = True
                _part.Host.ShowHelp("PartConfig")
            End If
        End Sub

        Protected Overrides Sub HandleCloseOnTrue()

            ' A missing model or missing metadata closes the dialog without saving.
            If _model Is Nothing Then
                TraceLog.Logger.Error("Das Model ist null/Nothing.")
                CloseLightBox()
                Exit Sub
            End If

            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind null/Nothing.")
                CloseLightBox()
                Exit Sub
            End If

            ' On a validation error, the dialog stays open with the faulty box focused, so the
            ' user can correct it.
            If HasValidationErrors() Then
                Exit Sub
            End If

            ' If saving throws, the error is only logged; the dialog still closes and the part is
            ' still updated, but _okHandled stays False.
            Try
                Save()
                _part.ResetTimer()
                _okHandled = True
            Catch expc As Exception
                TraceLog.Logger.LogError(expc)
            End Try
            CloseLightBox()
            ' The part is refreshed after the light box closes, with the flag taken as the inverse
            ' of the metadata's NeedsSingleRefresh.
            UpdatePart(Not _metadata.NeedsSingleRefresh)
        End Sub

        Protected Overrides Sub HandleCloseOnFalse()
            CloseLightBox()
        End Sub

        Friend Overrides Function HasValidationErrors() As Boolean


            ' Each check reads WPF's attached Validation.HasError of a bound box. The first box
            ' with an error is focused and ends the search, so this order decides which error the
            ' user sees first.
            If CBool(_view.TextBoxTitle.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxTitle.Focus()
                Return True
            End If

            ' SqlTop and Refresh are only checked while the model shows them, so hidden boxes
            ' never block OK.
            If _model.IsSqlTopVisible AndAlso CBool(_view.TextBoxSqlTop.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxSqlTop.Focus()
                Return True
            End If

            If _model.IsRefreshVisible AndAlso CBool(_view.TextBoxRefresh.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.TextBoxRefresh.Focus()
                Return True
            End If

            If CBool(_view.ColumnsSelector.TextBoxFrozenColumnCount.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                ' Switches the selectors tab to index 1 before focusing, so that the frozen-column
                ' box is on screen when it gets focus.
                _view.SelectorsTab.SelectedIndex = 1
                _view.ColumnsSelector.TextBoxFrozenColumnCount.Focus()
                Return True
            End If
            'ChartSpecific:
            If HasChartSpecificValidationErrors() Then Return True

            'TrafficLight:
            If HasTrafficLightValidationErrors() Then Return True

            Return False
        End Function

        Public Function HasChartSpecificValidationErrors() As Boolean
            'ChartSpecific:
            If _model.ChartSpecific IsNot Nothing AndAlso _model.ChartSpecific.IsNumberOfCategoriesVisible AndAlso CBool(_view.ChartSpecific.TextBoxNumberOfCategories.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.SelectChartGeneralTab()
                _view.ChartSpecific.TextBoxNumberOfCategories.Focus()
                Return True
            End If
            Return False
        End Function

        Private Function HasTrafficLightValidationErrors() As Boolean

            ' The green limit is checked before the yellow one. Either error brings the
            ' traffic-light tab forward before focusing its box.
            If CBool(_trafficLightConfiguratorView.TextBoxLimitGreen.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.SelectTrafficLightTab()
                _trafficLightConfiguratorView.TextBoxLimitGreen.Focus()
                Return True
            End If

            If CBool(_trafficLightConfiguratorView.TextBoxLimitYellow.GetValue(System.Windows.Controls.Validation.HasErrorProperty)) Then
                _view.SelectTrafficLightTab()
                _trafficLightConfiguratorView.TextBoxLimitYellow.Focus()
                Return True
            End If

            Return False
        End Function

        Friend Overrides Function CanUnload() As Boolean
            Return True
        End Function

        Public Sub Save()
            ' The list type takes priority, matching the cast order in the constructor.
            If _listPart IsNot Nothing Then
                SaveListPart()
            ElseIf _chartPart IsNot Nothing Then
                SaveChartPart()
            End If
        End Sub

        Private Sub SaveListPart()
            Dim position As Integer = 0

            _listPart.Title = _model.Title

            ' Refresh, FrozenColumnCount and SqlTop are turned into Int16 through
            ' Utilities.Conversion before they are stored in the metadata.
            _listPart.Refresh = Utilities.Conversion.ToInt16(_model.Refresh)
            _listPart.FrozenColumnCount = Utilities.Conversion.ToInt16(_model.FrozenColumnCount)

            ' A missing DataSource is created so that SqlTop has somewhere to go.
            If _listPart.DataSource Is Nothing Then
                _listPart.DataSource = New DataSource()
            End If

            _listPart.DataSource.SqlTop = Utilities.Conversion.ToInt16(_model.SqlTop)
            ' Positions run across both loops without restarting: with 3 selected and 2 available
            ' columns, the selected ones get 1, 2, 3 as Normal and the available ones get 4, 5 as
            ' Hidden.
            position = 0
            For Each column In _model.SelectedColumns
                position += 1
                _listPart.Fields.GetItemEx(column.Name).Visibility = Enumerations.Visibility.Normal
                _listPart.Fields.GetItemEx(column.Name).Position = position

                ' The part's HasChanges is built from the model flag and any changed column, so
                ' one edited column is enough to mark the part as changed.
                If column.HasChanges Then
                    _model.HasChanges = True
                End If
            Next
            For Each column In _model.AvailableColumns
                position += 1
                _listPart.Fields.GetItemEx(column.Name).Visibility = Enumerations.Visibility.Hidden
                _listPart.Fields.GetItemEx(column.Name).Position = position

                If column.HasChanges Then
                    _model.HasChanges = True
                End If
            Next

            SaveButtons(_listPart.FunctionSet, _listPart.ExportButtons)
            ' Set last, after SaveButtons has had its chance to raise the model flag too.
            _listPart.HasChanges = _model.HasChanges
        End Sub


        Private Sub SaveChartPart()

            Dim trafficLightHasChanges As Boolean
            Dim trafficLightIsDirty As Boolean
            Dim position As Integer


            If _model.TrafficLightField IsNot Nothing Then
                ' The traffic-light field returns two flags by reference. Each one only raises the
                ' matching model flag and never clears it.
                _model.TrafficLightField.UpdateTrafficLightSettings(trafficLightHasChanges, trafficLightIsDirty)
                If trafficLightHasChanges Then
                    _model.HasChanges = True
                End If
                If trafficLightIsDirty Then
                    _model.IsDirty = True
                End If
            End If

            ' The chart options are copied only when the chart-specific model reports changes, and
            ' copying them marks the whole model as changed.
            If _model.ChartSpecific.HasChanges Then
                _chartPart.NumberOfCategories = Utilities.Conversion.ToInt16(_model.ChartSpecific.NumberOfCategories)
                ' The chart type from the view model is cast to the metadata's ChartType
                ' enumeration.
                _chartPart.ChartType = CType(_model.ChartSpecific.ChartType, Enumerations.ChartType)
                _chartPart.ShowGridLinesCategoryAxis = _model.ChartSpecific.ShowGridLinesCategoryAxis
                _chartPart.ShowGridLinesValueAxis = _model.ChartSpecific.ShowGridLinesValueAxis
                _chartPart.ShowStripLinesCategoryAxis = Me._model.ChartSpecific.ShowStripLinesCategoryAxis
                _chartPart.ShowStripLinesValueAxis = Me._model.ChartSpecific.ShowStripLinesValueAxis
                _chartPart.IsAnimated = Me._model.ChartSpecific.ShowAnimation
                _model.HasChanges = True
            End If

            ' From here on the steps match SaveListPart: the common values, a DataSource if
            ' missing, and column visibility and positions numbered across both loops.
            _chartPart.Title = _model.Title
            _chartPart.Refresh = Utilities.Conversion.ToInt16(_model.Refresh)
            _chartPart.FrozenColumnCount = Utilities.Conversion.ToInt16(_model.FrozenColumnCount)

            If _chartPart.DataSource Is Nothing Then
                _chartPart.DataSource = New DataSource()
            End If

            _chartPart.DataSource.SqlTop = Utilities.Conversion.ToInt16(_model.SqlTop)
            position = 0
            For Each column In _model.SelectedColumns
                position += 1
                _chartPart.Fields.GetItemEx(column.Name).Visibility = Enumerations.Visibility.Normal
                _chartPart.Fields.GetItemEx(column.Name).Position = position

                If column.HasChanges Then
                    _model.HasChanges = True
                End If
            Next
            For Each column In _model.AvailableColumns
                position += 1
                _chartPart.Fields.GetItemEx(column.Name).Visibility = Enumerations.Visibility.Hidden
                _chartPart.Fields.GetItemEx(column.Name).Position = position

                If column.HasChanges Then
                    _model.HasChanges = True
                End If
            Next

            SaveButtons(_chartPart.FunctionSet, _chartPart.ExportButtons)
            _chartPart.HasChanges = _model.HasChanges
        End Sub

        Private Sub SaveButtons(functionSet As FunctionSet, exportButtons As ExportButtons)
            Dim position As Integer = 0
            ' Selected buttons are numbered from 1 in their displayed order; for example, two
            ' selected buttons get ButtonPosition 1 and 2.
            For Each selectedButton In _model.SelectedButtons
                position += 1
                ' Buttons that come from the metadata are found in the function set by Key, and
                ' export buttons are found by Name.
                If selectedButton.IsFromMetadata Then
                    functionSet.Functions.GetItemEx(selectedButton.Key).ButtonPosition = position
                Else
                    exportButtons.GetItemEx(selectedButton.Name).ButtonPosition = position
                End If

                If selectedButton.HasChanges Then
                    _model.HasChanges = True
                End If
            Next

            ' Every available (unselected) button gets ButtonPosition 0, which sets it apart from
            ' the selected ones numbered from 1.
            For Each availableButton In _model.AvailableButtons
                If availableButton.IsFromMetadata Then
                    functionSet.Functions.GetItemEx(availableButton.Key).ButtonPosition = 0
                Else
                    exportButtons.GetItemEx(availableButton.Name).ButtonPosition = 0
                End If

                If availableButton.HasChanges Then
                    _model.HasChanges = True
                End If
            Next
        End Sub

        Private Sub ColumnPositionUp()
            ' Returns when nothing is selected (-1) or SelectedIndex is 0, since there is no room
            ' above the top row.
            If _view.ColumnsSelector.ListBoxSelectedColumns.SelectedIndex <= 0 Then
                Return
            End If

            ' The selection is sorted top to bottom so that moving one item never pushes back
            ' another selected item. For example, with items at indexes 2 and 3, index 2 moves to
            ' 1 and then index 3 moves to 2, so the block stays together. In the opposite order,
            ' the two moves would undo each other.
            Dim selectedCols = From ColumnItem In _view.ColumnsSelector.ListBoxSelectedColumns.SelectedItems Order By _view.ColumnsSelector.ListBoxSelectedColumns.Items.IndexOf(ColumnItem) Select CType(ColumnItem, ColumnItem)
            Dim selectionIndex = 0
            For Each selItem As ColumnItem In selectedCols
                selectionIndex = _view.ColumnsSelector.ListBoxSelectedColumns.Items.IndexOf(selItem)
                ' Each index is looked up again after the previous moves. If the topmost selected
                ' item is already at 0, the loop stops before anything moves, so the selection's
                ' relative order is kept.
                If (selectionIndex - 1) < 0 Then
                    Exit For
                End If
                _model.SelectedColumns.Move(selectionIndex, selectionIndex - 1)
            Next
            ' The query is deferred, so indexing runs it again on the new order and scrolls to the
            ' topmost selected item.
            _view.ColumnsSelector.ListBoxSelectedColumns.ScrollIntoView(selectedCols(0))
        End Sub

        Private Sub ButtonsPositionUp()
            ' Mirrors ColumnPositionUp for the selected buttons list.
            If _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedIndex <= 0 Then
                Return
            End If

            Dim selectedCols = From ButtonItem In _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedItems Order By _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(ButtonItem) Select CType(ButtonItem, ButtonItem)
            Dim selectionIndex = 0
            For Each selItem As ButtonItem In selectedCols
                selectionIndex = _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(selItem)
                If (selectionIndex - 1) < 0 Then
                    Exit For
                End If
                _model.SelectedButtons.Move(selectionIndex, selectionIndex - 1)
            Next
            _view.ButtonsSelector.ListBoxSelectedFunctions.ScrollIntoView(selectedCols(0))
        End Sub

        Private Sub ColumnPositionDown()
            ' Unlike moving up, only an empty selection returns here; the bottom edge is checked
            ' inside the loop.
            If _view.ColumnsSelector.ListBoxSelectedColumns.SelectedIndex < 0 Then
                Return
            End If

            ' Sorted bottom to top for the same reason as moving up. With items at indexes 1 and 2
            ' in a list of 4, index 2 moves to 3 and then index 1 moves to 2.
            Dim selectedCols = From ColumnItem In _view.ColumnsSelector.ListBoxSelectedColumns.SelectedItems Order By _view.ColumnsSelector.ListBoxSelectedColumns.Items.IndexOf(ColumnItem) Descending Select CType(ColumnItem, ColumnItem)

            Dim selectionIndex = 0
            For Each selItem As ColumnItem In selectedCols
                selectionIndex = _view.ColumnsSelector.ListBoxSelectedColumns.Items.IndexOf(selItem)
                ' If the bottommost selected item is already on the last row, nothing moves at
                ' all.
                If selectionIndex >= _view.ColumnsSelector.ListBoxSelectedColumns.Items.Count - 1 Then
                    Exit For
                End If
                _model.SelectedColumns.Move(selectionIndex, selectionIndex + 1)
            Next
            ' After the moves, element 0 of the descending query is the bottommost selected item,
            ' so that is the one scrolled into view.
            _view.ColumnsSelector.ListBoxSelectedColumns.ScrollIntoView(selectedCols(0))
        End Sub

        Private Sub ButtonsPositionDown()
            ' Mirrors ColumnPositionDown for the selected buttons list.
            If _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedIndex < 0 Then
                Return
            End If

            Dim selectedCols = From ButtonItem In _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedItems Order By _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(ButtonItem) Descending Select CType(ButtonItem, ButtonItem)

            Dim selectionIndex = 0
            For Each selItem As ButtonItem In selectedCols
                selectionIndex = _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(selItem)
                If selectionIndex >= _view.ButtonsSelector.ListBoxSelectedFunctions.Items.Count - 1 Then
                    Exit For
                End If
                _model.SelectedButtons.Move(selectionIndex, selectionIndex + 1)
            Next
            _view.ButtonsSelector.ListBoxSelectedFunctions.ScrollIntoView(selectedCols(0))
        End Sub

        Private Sub RemoveColumns()
            ' Moves the highlighted selected columns back into the available collection, then
            ' re-sorts that collection by Title.
            RemoveFields(_view.ColumnsSelector.ListBoxSelectedColumns, _view.ColumnsSelector.ListBoxAvailableColumns, _model.SelectedColumns, _model.AvailableColumns)
            ' The query holds on to the current collection instance, so enumerating it while the
            ' new collection is filled never changes the sequence being enumerated.
            Dim collectionSortElements = From a In _model.AvailableColumns Order By a.Title
            ' Replaces the property with a new collection rather than sorting in place; the new
            ' items are added in Title order.
            _model.AvailableColumns = New ObservableCollection(Of ColumnItem)
            For Each a In collectionSortElements
                _model.AvailableColumns.Add(a)
            Next
        End Sub

        Private Sub RemoveFunctions()
            ' Calls the four-argument overload with selected as source and available as target;
            ' the nested call is not recursive.
            RemoveFunctions(_view.ButtonsSelector.ListBoxSelectedFunctions, _view.ButtonsSelector.ListBoxAvailableFunctions, _model.SelectedButtons, _model.AvailableButtons)
            Dim collectionSortElements = From a In _model.AvailableButtons Order By a.Title
            _model.AvailableButtons = New ObservableCollection(Of ButtonItem)
            For Each a In collectionSortElements
                _model.AvailableButtons.Add(a)
            Next
        End Sub

        Private Sub RemoveFields(von As ListBox, nach As ListBox, vonCollection As ObservableCollection(Of ColumnItem), nachCollection As ObservableCollection(Of ColumnItem))
            ' The selection is copied first because removing items from the source collection
            ' changes von.SelectedItems while it is being enumerated.
            Dim allSelectedItems As ObservableCollection(Of ColumnItem) = New ObservableCollection(Of ColumnItem)
            For Each a As ColumnItem In von.SelectedItems
                allSelectedItems.Add(a)
            Next
            ' Clears the target's selection so that only the moved items end up highlighted there.
            nach.SelectedItems.Clear()

            For Each a In allSelectedItems
                ' Each item is added to the target and highlighted before it is taken from the
                ' source. Items keep their selection order and are appended at the end of the
                ' target.
                nachCollection.Add(a)
                nach.SelectedItems.Add(a)
                vonCollection.Remove(a)
            Next
        End Sub

        Private Sub RemoveFunctions(von As ListBox, nach As ListBox, vonCollection As ObservableCollection(Of ButtonItem), nachCollection As ObservableCollection(Of ButtonItem))
            ' Same steps as RemoveFields, applied to button items.
            Dim allSelectedItems As ObservableCollection(Of ButtonItem) = New ObservableCollection(Of ButtonItem)
            For Each a As ButtonItem In von.SelectedItems
                allSelectedItems.Add(a)
            Next
            nach.SelectedItems.Clear()

            For Each a In allSelectedItems
                nachCollection.Add(a)
                nach.SelectedItems.Add(a)
                vonCollection.Remove(a)
            Next
        End Sub

        Public Sub ResetCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)

            ' Same guards as OK: a missing model or missing metadata closes the dialog and skips
            ' the reset.
            If _model Is Nothing Then
                TraceLog.Logger.Error("Das Model ist null/Nothing.")
                CloseLightBox()
                Exit Sub
            End If

            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind null/Nothing.")
                CloseLightBox()
                Exit Sub
            End If

            Try

                ' Shows the wait graphic, deletes the stored configuration and reloads the
                ' metadata, in that order, so the reload picks up the state after deletion.
                _part.ShowWaitGraphic()
                _part.DeleteConfiguration()
                _part.LoadMetadata()

                ' The part's service is looked up by its ServiceGuid. When found, its drilldown
                ' parameters are put back onto the reloaded metadata.
                Dim partService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_part.ServiceGuid)

                If partService IsNot Nothing Then
                    _part.Metadata.Drilldown = partService.DrilldownParameters
                End If

            Catch expc As ServerException
                ' Server and client exceptions show their own message; any other exception is
                ' logged and a generic localized error is shown instead.
                _part.Host.ShowCustomMessageBox(_view, expc.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch clientExp As ClientException
                _part.Host.ShowCustomMessageBox(_view, clientExp.Message, MessageType.Error, "", "", "", False, True, False, Nothing)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                _part.Host.ShowCustomMessageBox(_view, My.Resources.Resources.ControlCenterExceptionErrorBase, MessageType.Error, "", "", "", False, True, False, Nothing)
            End Try

            ' The dialog closes and the part updates with False whether or not the reset
            ' succeeded.
            CloseLightBox()
            UpdatePart(False)
        End Sub

        Public Sub ResetCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

#End Region

    End Class
End Namespace
