' Drives the dialog where a user picks which functions of a function set appear as buttons on a
' part, and in what order. The constructors record the main function set (and optionally several
' sets), the model and view are built around it, and routed commands on the view move items
' between the available and selected lists or reorder the selected ones. On OK, Save writes each
' button's position (its 1-based place in the selected list, or 0 when not shown) into both the
' part's metadata and the held function sets. The dialog then closes and the part's button bar is
' rearranged so the new order appears at once.
Imports System.Windows.Input
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.PartConfiguration
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Tree
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Tree.View

Namespace [Shared].Dialogs.ButtonDefinitionConfiguration
Class ButtonDefinitionConfigurator
    Inherits ConfiguratorBase

#Region "Fields"

    ''' <summary>
    ''' Main function set being edited; its Name and KeyValue decide which part metadata and which
    ''' items are updated. Stays Nothing if the second constructor finds no matching key.
    ''' </summary>
    Private ReadOnly _functions As FunctionSet
    ''' <summary>
    ''' For List of FunctionSet
    ''' </summary>
    Private ReadOnly _morefunctions As List(Of FunctionSet)
    ''' <summary>
    ''' Handed unchanged to the view model.
    ''' </summary>
    Private ReadOnly _isEditDialog As Boolean

    Private _model As ButtonDefinitionConfiguratorViewModel
    Private _view As ButtonDefinitionConfiguratorView
#End Region

    Public Sub New(part As IPartControl, functions As FunctionSet, isEditDialog As Boolean)
        MyBase.New(part, part.Host)

        _functions = functions
        _isEditDialog = isEditDialog

        Initialize()
    End Sub

    Public Sub New(part As IPartControl, listOfFunctions As List(Of FunctionSet), isEditDialog As Boolean, mainFuctionSetKey As String)
        MyBase.New(part, part.Host)

        _morefunctions = listOfFunctions

        ' No Exit For, so when several sets share the key the last one wins. If none match,
        ' _functions stays Nothing and InitializeModel logs an error instead of building a model.
        For Each item As FunctionSet In _morefunctions
            If item.KeyValue = mainFuctionSetKey Then
                _functions = item
            End If
        Next item

        _isEditDialog = isEditDialog


        Initialize()
    End Sub


#Region "Overriden base methods"
    Protected Overrides Sub InitializeModel()
        If _functions Is Nothing Then
            TraceLog.Logger.Error("Die Metadaten sind ungültig.")
            Return
        End If

        ' The extra sets go to the model as well, so it can offer buttons from every set, not just
        ' the main one.
        _model = New ButtonDefinitionConfiguratorViewModel(Nothing, _part, _functions, _isEditDialog, _morefunctions)
    End Sub

    Protected Overrides Sub InitializeView()
        CreateView()
        CreateLightBox(My.Resources.ButtonDefinitionTitle, _view)
    End Sub

    Private Sub CreateView()
        _view = New ButtonDefinitionConfiguratorView
        _view.DataContext = _model
        ' Hooked on the view itself so F1 anywhere in the dialog opens the matching help page.
        AddHandler _view.KeyDown, AddressOf OnKeyDown
    End Sub

    Protected Overrides Sub InitializeCommandBindings()
        ' Without both model and view no command is bound, so none of the handlers below can run
        ' against a Nothing model or view.
        If _view Is Nothing Or _model Is Nothing Then
            Return
        End If

        'Add handlers To the CommandBindings For the Window.
        _view.CommandBindings.Add(New CommandBinding(DialogCommands.ResetCommand, New ExecutedRoutedEventHandler(AddressOf ResetCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf ResetCommand_CanExecute)))
        _view.CommandBindings.Add(New CommandBinding(DialogCommands.OkCommand, New ExecutedRoutedEventHandler(AddressOf OkCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf OkCommand_CanExecute)))
        _view.CommandBindings.Add(New CommandBinding(DialogCommands.CancelCommand, New ExecutedRoutedEventHandler(AddressOf CancelCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf CancelCommand_CanExecute)))

        _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.AddButtonsCommand, New ExecutedRoutedEventHandler(AddressOf AddButtonsCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf AddButtonsCommand_CanExecute)))
        _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.RemoveButtonsCommand, New ExecutedRoutedEventHandler(AddressOf RemoveButtonsCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf RemoveButtonsCommand_CanExecute)))
        _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ButtonsPositionUpCommand, New ExecutedRoutedEventHandler(AddressOf ButtonsPositionUpCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf ButtonsPositionUpCommand_CanExecute)))
        _view.CommandBindings.Add(New CommandBinding(PartConfiguratorCommands.ButtonsPositionDownCommand, New ExecutedRoutedEventHandler(AddressOf ButtonsPositionDownCommand_Executed), New CanExecuteRoutedEventHandler(AddressOf ButtonsPositionDownCommand_CanExecute)))

    End Sub
#End Region

#Region "CommandBindings"
    Sub ResetCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        If _model Is Nothing Then
            TraceLog.Logger.Error("Das Model ist Nothing.")
            CloseLightBox()
            Return
        End If

    End Sub

    Sub ResetCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Sub OkCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        HandleCloseOnTrue()
    End Sub

    Sub OkCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Sub CancelCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        HandleCloseOnFalse()
    End Sub

    Sub CancelCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Sub AddButtonsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        ' Despite its name, this overload only moves items: here it moves the highlighted entries
        ' from the available list into the selected list.
        RemoveFunctions(_view.ButtonsSelector.ListBoxAvailableFunctions, _view.ButtonsSelector.ListBoxSelectedFunctions, _model.AvailableButtons, _model.SelectedButtons)
    End Sub

    Sub AddButtonsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        ' Enabled whenever anything is left to add, not only when something is highlighted; with
        ' nothing highlighted the move does nothing.
        e.CanExecute = _model.AvailableButtons.Count > 0
    End Sub

    Sub RemoveButtonsCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        RemoveFunctions()
    End Sub

    Sub RemoveButtonsCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        ' Only checks that the selected list is non-empty; the move and reorder routines handle an
        ' empty selection themselves.
        e.CanExecute = _model.SelectedButtons.Count > 0
    End Sub

    Sub ButtonsPositionUpCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        ButtonsPositionUp()
    End Sub

    Sub ButtonsPositionUpCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = _model.SelectedButtons.Count > 0
    End Sub

    Sub ButtonsPositionDownCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
        ButtonsPositionDown()
    End Sub

    Sub ButtonsPositionDownCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = _model.SelectedButtons.Count > 0
    End Sub

    Private Sub OnKeyDown(sender As Object, e As KeyEventArgs)
        If e.Key = Key.F1 Then
            e.Handled = True
            ' The event is marked handled first so F1 goes no further once the help page is
            ' requested.
            _part.Host.ShowHelp("ButtonDefinition")
        End If
    End Sub
#End Region

    Private Sub RemoveFunctions()

        ' Moves the highlighted selected buttons back to the available list.
        RemoveFunctions(_view.ButtonsSelector.ListBoxSelectedFunctions, _view.ButtonsSelector.ListBoxAvailableFunctions, _model.SelectedButtons, _model.AvailableButtons)

        ' The query holds the old collection, so enumerating it after the next line's assignment
        ' copies the old contents, in Title order, into the new collection. The available list is
        ' therefore kept alphabetical, while the selected list keeps the user's order.
        Dim sorted = From b In _model.AvailableButtons Order By b.Title

        _model.AvailableButtons = New ObservableCollection(Of ButtonItem)

        For Each sortedItem As ButtonItem In sorted
            _model.AvailableButtons.Add(sortedItem)
        Next
    End Sub

    Private Sub RemoveFunctions(fromControl As ListBox, toControl As ListBox, fromList As ObservableCollection(Of ButtonItem), toList As ObservableCollection(Of ButtonItem))
        ' The highlighted items are copied first because removing them from fromList changes
        ' fromControl.SelectedItems, which must not change while it is being enumerated.
        Dim tempList As New ObservableCollection(Of ButtonItem)
        For Each item As ButtonItem In fromControl.SelectedItems
            tempList.Add(item)
        Next

        ' Clears the target's highlight so afterwards only the items just moved are highlighted
        ' there, ready for a follow-up reorder.
        toControl.SelectedItems.Clear()
        For Each item As ButtonItem In tempList
            ' The item is added to toList before it is selected in toControl, because a list box
            ' can only select an item it already shows.
            toList.Add(item)
            toControl.SelectedItems.Add(item)
            fromList.Remove(item)
        Next
    End Sub

    Private Sub ButtonsPositionUp()

        ' Returns when nothing is selected (-1) or when SelectedIndex is 0, because no item can
        ' move above the top.
        If _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedIndex <= 0 Then Return

        ' Sorted by current index, top first, so a block of adjacent selections moves together.
        ' For example, with indexes 2 and 3, 2 moves to 1 and then 3 moves to 2. This assumes the
        ' list box shows SelectedButtons in the same order, since its Items indexes are passed to
        ' Move on that collection.
        Dim selectedItems = From b As ButtonItem In _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedItems Order By _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(b)

        Dim oldindex As Integer
        For Each item As ButtonItem In selectedItems
            oldindex = _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(item)
            ' The loop stops at the first item already at the top, and every later item stays
            ' where it is.
            If (oldindex - 1 < 0) Then
                Exit For
            End If
            _model.SelectedButtons.Move(oldindex, oldindex - 1)
        Next

        ' Indexing the query runs it again against the moved list, so this scrolls to the topmost
        ' selected item at its new place.
        _view.ButtonsSelector.ListBoxSelectedFunctions.ScrollIntoView(selectedItems(0))
    End Sub

    Private Sub ButtonsPositionDown()

        ' Unlike moving up, only an empty selection stops this; an item at the bottom is caught
        ' inside the loop.
        If _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedIndex < 0 Then Return

        ' Bottom first, so lower selections clear the way for upper ones. For example, with
        ' indexes 3 and 4 in a list of 6, 4 moves to 5 and then 3 moves to 4.
        Dim selectedItems = From b As ButtonItem In _view.ButtonsSelector.ListBoxSelectedFunctions.SelectedItems Order By _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(b) Descending

        Dim oldindex As Integer
        For Each item As ButtonItem In selectedItems
            oldindex = _view.ButtonsSelector.ListBoxSelectedFunctions.Items.IndexOf(item)
            ' Stops as soon as an item already sits on the last row.
            If (oldindex + 1 >= _view.ButtonsSelector.ListBoxSelectedFunctions.Items.Count) Then
                Exit For
            End If
            _model.SelectedButtons.Move(oldindex, oldindex + 1)
        Next

        _view.ButtonsSelector.ListBoxSelectedFunctions.ScrollIntoView(selectedItems(0))
    End Sub

    Protected Overrides Sub HandleCloseOnTrue()
        If _model Is Nothing Then
            TraceLog.Logger.Error("Das Model ist Nothing.")
            CloseLightBox()
            Return
        End If

        ' This class never reports validation errors, so this return is not taken here.
        If HasValidationErrors() Then
            Return
        End If

        Try

            ' If Save throws, the error is logged and _okHandled and HasChanges are not set. The
            ' dialog still closes and the button bar is still rearranged.
            Save()
            _part.ResetTimer()
            _okHandled = True
            _part.Metadata.HasChanges = True

        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
        CloseLightBox()

        ' Runs after the light box closes, so the part redraws its buttons from the positions Save
        ' just wrote.
        UpdateButtonBar()
    End Sub

    Private Sub UpdateButtonBar()
        If _functions Is Nothing Then Return

        ' A data edit part shows buttons either for its own function set or for a sub part's set
        ' inside a field. The function set's Name decides which one to rearrange.
        Dim editPart As DataEditPartControl = TryCast(_part, DataEditPartControl)
        If editPart IsNot Nothing Then
            Dim ml As DataEditPart = editPart.MyMetadata
            If ml Is Nothing Then Return

            Dim editPartView As DataEditPartView = TryCast(editPart.Content, DataEditPartView)
            If editPartView Is Nothing Then Return

            If ml.FunctionSet IsNot Nothing AndAlso _functions.Name = ml.FunctionSet.Name Then
                editPartView.ArrangeButton(False, False)
            Else
                ' Only the first field whose sub part uses this function set is rearranged. If
                ' that field's control is not a multi-edit control, the search ends without
                ' rearranging anything.
                For Each dataFieldEdit As DataEditField In editPartView.ViewModel.SubParts
                    If (dataFieldEdit.Metadata.SubPart IsNot Nothing) AndAlso (dataFieldEdit.Metadata.SubPart.FunctionSet IsNot Nothing) AndAlso (dataFieldEdit.Metadata.SubPart.FunctionSet.Name = _functions.Name) Then
                        Dim multiEdit As DataFieldMultiEdit = TryCast(dataFieldEdit.DataFieldControl, DataFieldMultiEdit)
                        If multiEdit Is Nothing Then Exit For

                        multiEdit.ArrangeButton()
                        Exit For
                    End If
                Next
            End If
        End If

        ' List and tree parts have one button bar each, so their view only needs to arrange its
        ' buttons again.
        Dim listEdit As ListPartControl = TryCast(_part, ListPartControl)
        If listEdit IsNot Nothing Then
            Dim editPartView As ListPartView = TryCast(listEdit.Content, ListPartView)
            If editPartView Is Nothing Then Return

            editPartView.ArrangeButton()
        End If

        Dim treeEdit As TreePartControl = TryCast(_part, TreePartControl)
        If treeEdit IsNot Nothing Then
            Dim editPartView As TreePartView = TryCast(treeEdit.Content, TreePartView)
            If editPartView Is Nothing Then Return

            editPartView.ArrangeButton()
        End If
    End Sub

    Protected Overrides Sub HandleCloseOnFalse()
        CloseLightBox()
    End Sub

    Friend Overrides Function HasValidationErrors() As Boolean
        Return False
    End Function

    Friend Overrides Function CanUnload() As Boolean
        Return True
    End Function

    Public Sub Save()

        Dim count As Integer

        ' Positions are 1-based in the order shown. For example, selected buttons A, B, C get 1,
        ' 2, 3, and every available button gets 0 below. Each position is written twice: into the
        ' part's metadata and into the held function sets.
        For Each item As ButtonItem In _model.SelectedButtons
            count += 1
            SetButtonPosition(item, count)
            SetBottonPositionInFunctions(item, count)

            ' The model is flagged when any single item reports changes, and the flag is never
            ' cleared here.
            If item.HasChanges Then _model.HasChanges = True
        Next

        For Each item As ButtonItem In _model.AvailableButtons
            SetButtonPosition(item, 0)
            SetBottonPositionInFunctions(item, 0)
            If item.HasChanges Then _model.HasChanges = True
        Next

    End Sub

    Private Sub SetBottonPositionInFunctions(item As ButtonItem, position As Integer)

        ' Items are matched to a set by FunctionSetKey. The main set is tried first, then the
        ' first matching set in _morefunctions, and anything that matches no set is left alone.
        If item.FunctionSetKey = _functions.KeyValue Then
            _functions.Functions.GetItemEx(item.Key).ButtonPosition = position
            Return

        ElseIf _morefunctions IsNot Nothing Then
            For Each functionSetItem As FunctionSet In _morefunctions
                If item.FunctionSetKey = functionSetItem.KeyValue Then
                    functionSetItem.Functions.GetItemEx(item.Key).ButtonPosition = position
                    Return
                End If
            Next

        End If

    End Sub

    Private Function SetButtonPosition(item As ButtonItem, position As Integer) As Boolean

        Dim editPart As DataEditPartControl = TryCast(_part, DataEditPartControl)
        If editPart IsNot Nothing Then
            Dim ml As DataEditPart = editPart.MyMetadata
            If ml IsNot Nothing Then

                ' Names are compared trimmed, so trailing blanks in metadata still match. This
                ' branch handles the case where the data edit part's own function set is the one
                ' being edited.
                If ml.FunctionSet IsNot Nothing AndAlso ml.FunctionSet.Name.Trim = _functions.Name.Trim Then
                    ' In VB, comparing a String with = Nothing is true for both Nothing and an
                    ' empty string. So an item without a set key is treated as belonging to the
                    ' part's own set.
                    If (item.FunctionSetKey = Nothing) Or (item.FunctionSetKey = ml.FunctionSet.KeyValue) Then
                        Return SetButtonPosition(ml.FunctionSet, item.Key, position)
                    End If

                    ' Navigations
                    If ml.NavigationPartMetadata.Type = Enumerations.PartType.List Then
                        Dim edit As ListPart = TryCast(ml.NavigationPartMetadata.Instance, ListPart)
                        If edit IsNot Nothing Then
                            ' For a list navigation part, the selection part's function set is
                            ' tried before the list's own set, and the item's key must match the
                            ' set's KeyValue.
                            If (edit.SelectionPart IsNot Nothing) AndAlso (edit.SelectionPart.FunctionSet IsNot Nothing) AndAlso (item.FunctionSetKey = edit.SelectionPart.FunctionSet.KeyValue) Then
                                Return SetButtonPosition(edit.SelectionPart.FunctionSet, item.Key, position)
                            ElseIf (edit.FunctionSet IsNot Nothing) AndAlso (item.FunctionSetKey = edit.FunctionSet.KeyValue) Then
                                Return SetButtonPosition(edit.FunctionSet, item.Key, position)
                            End If
                        End If
                    End If
                    ' Once the part's own set has matched by name, fields are never searched, even
                    ' when no set took the item.
                    Return False
                End If

                ' Only the first field whose sub part's set name matches is used, and its result
                ' is returned directly, whether true or false.
                For Each field As DataEditPartField In From p In ml.Fields Where p.SubPart IsNot Nothing
                    If (field.SubPart.FunctionSet IsNot Nothing) AndAlso (field.SubPart.FunctionSet.Name.Trim = _functions.Name.Trim) Then
                        If SetButtonPosition(field.SubPart.FunctionSet, item.Key, position) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Next
            End If
        End If

        ' A list part writes only when its function set actually holds the item's key. Otherwise
        ' the call falls through and returns False.
        Dim listEdit As ListPartControl = TryCast(_part, ListPartControl)
        If listEdit IsNot Nothing Then
            Dim ml As ListPart = listEdit.MyMetadata
            If ml.FunctionSet.Functions Is Nothing = False AndAlso ml.FunctionSet.Functions.GetItemEx(item.Key) Is Nothing = False Then
                If SetButtonPosition(ml.FunctionSet, item.Key, position) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If

        Return False

    End Function

    Private Function SetButtonPosition(ByRef funcSet As FunctionSet, key As String, position As Integer) As Boolean
        ' Returns False without writing when the set or its Functions is Nothing, when the key is
        ' Nothing or empty, or when the key is not in the set. It returns True only after a
        ' position was stored.
        If funcSet Is Nothing Then Return False
        If funcSet.Functions Is Nothing Then Return False
        If String.IsNullOrEmpty(key) Then Return False

        If funcSet.Functions.GetItemEx(key) Is Nothing Then Return False

        funcSet.Functions.GetItemEx(key).ButtonPosition = position
        Return True

    End Function

    ''' <summary>
    ''' Not used.
    ''' </summary>
    Private Function MetadataFunctionSet_notUsed() As FunctionSet
        Dim functionSet As FunctionSet = Nothing

        Dim editPart As DataEditPartControl = TryCast(_part, DataEditPartControl)
        If editPart IsNot Nothing Then
            Dim ml As DataEditPart = editPart.MyMetadata
            If ml IsNot Nothing Then
                If ml.FunctionSet IsNot Nothing AndAlso ml.FunctionSet.Name.Trim = _functions.Name.Trim Then
                    functionSet = ml.FunctionSet
                Else
                    For Each field As DataEditPartField In From p In ml.Fields Where p.SubPart IsNot Nothing
                        If (field.SubPart.FunctionSet IsNot Nothing) AndAlso (field.SubPart.FunctionSet.Name.Trim = _functions.Name.Trim) Then
                            functionSet = field.SubPart.FunctionSet
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        Dim listEdit As ListPartControl = TryCast(_part, ListPartControl)
        If listEdit IsNot Nothing Then
            Dim ml As ListPart = listEdit.MyMetadata
            If ml IsNot Nothing Then functionSet = ml.FunctionSet
        End If

        Return functionSet
    End Function

End Class
End Namespace
