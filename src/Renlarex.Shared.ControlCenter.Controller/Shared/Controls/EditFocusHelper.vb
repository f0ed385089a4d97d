' Handles Tab and Shift+Tab focus movement between the pages, button bars, list and selection
' parts of the control center's docked edit views. SetNextFocus is the entry point. It returns
' False when it leaves the key alone (Ctrl held, or a multi-field grid still has cells to visit in
' that direction) and True otherwise. When both a document group and a panel are given,
' SetFocusInDocumentGroup works out the target page and hands the move back through the ByRef
' invokedAction for the caller to run. Otherwise focus is moved at once by a chain of helpers,
' each of which reads the current Keyboard.FocusedElement. All members are Shared and keep no
' state between calls.
Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls
Imports System.Linq

Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Grid
Imports DevExpress.Mvvm.UI
Imports System.Collections.Generic
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports SelectionPartView = Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.SelectionPartView
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Namespace [Shared].Controls
 Friend Class EditFocusHelper

  Public Shared Function SetNextFocus(sender As Object, focusedDocumentGroup As DocumentGroup, focusedDocumentPanel As DocumentPanel, ByRef invokedAction As Action, isShift As Boolean) As Boolean

   ' The test is for equality, so only Ctrl on its own ends handling here; Ctrl+Shift does not
   ' match and carries on.
   If Keyboard.Modifiers = ModifierKeys.Control Then
    Return False
   End If

   '#################################################
   'for setting the focus to multi field edits
   If TypeOf (sender) Is DataFieldMultiEdit.DataFieldMultiEdit Then
    Dim multiEdit = DirectCast(sender, DataFieldMultiEdit.DataFieldMultiEdit)

    If Not SetFocusInMultiEdit(multiEdit, isShift) Then Return False
   End If

   '#################################################

   Dim dataEditView As DataEditPartView = (From obj In LayoutTreeHelper.GetVisualParents(focusedDocumentGroup) Where TypeOf (obj) Is DataEditPartView).OfType(Of DataEditPartView).FirstOrDefault()
   Dim selectionView As SelectionPartView = (From obj In LayoutTreeHelper.GetVisualParents(focusedDocumentGroup) Where TypeOf (obj) Is SelectionPartView).OfType(Of SelectionPartView).FirstOrDefault()

   ' Page-wise navigation needs both the group and the panel. Only this branch assigns
   ' invokedAction; the other branch moves focus directly and leaves the argument as it was
   ' passed.
   If focusedDocumentGroup IsNot Nothing AndAlso focusedDocumentPanel IsNot Nothing Then
    Dim manager As DockLayoutManager = focusedDocumentGroup.GetDockLayoutManager
    SetFocusInDocumentGroup(manager, focusedDocumentGroup, focusedDocumentPanel, dataEditView, selectionView, invokedAction, isShift)
   Else
    'focus is in edit part but not in a document
    'go to button bar
    If dataEditView Is Nothing = False Then
     ' The button bar is searched among the sender's ancestors. The sender is cast to UIElement
     ' here, so it must be one.
     Dim buttonBar = (From obj In LayoutTreeHelper.GetVisualParents(DirectCast(sender, UIElement)) Where TypeOf (obj) Is Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.PrimaryButtonBar).OfType(Of Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.PrimaryButtonBar).FirstOrDefault()
     If buttonBar Is Nothing = False Then
      SetFocusInButtonBar(dataEditView, isShift)
     End If
    End If

    ' Shift jumps to the last element of the list part, while plain Tab goes to the next one.
    Dim listPart = (From obj In LayoutTreeHelper.GetVisualParents(DirectCast(sender, UIElement)) Where TypeOf (obj) Is Renlarex.Shared.ControlCenter.Controller.PartControls.List.View.ListPartSelectionView).OfType(Of Renlarex.Shared.ControlCenter.Controller.PartControls.List.View.ListPartSelectionView).FirstOrDefault()
    If listPart Is Nothing = False Then
     If isShift Then
      listPart.MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
     Else
      listPart.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
     End If
    End If


    ' The selection view is looked up again from the element that has focus now, because the steps
    ' above may already have moved focus.
    selectionView = (From obj In LayoutTreeHelper.GetVisualParents(DirectCast(Keyboard.FocusedElement, UIElement)) Where TypeOf (obj) Is SelectionPartView).OfType(Of SelectionPartView).FirstOrDefault()
    If selectionView Is Nothing = False Then
     SetFocusInSelectionPart(selectionView, isShift)
    End If

    ' Also read after the earlier moves. A DockPanelFocusElement that now has focus sends
    ' navigation on into the edit part's main page group.
    If TypeOf Keyboard.FocusedElement Is DockPanelFocusElement Then
     Dim fe As DockPanelFocusElement = DirectCast(Keyboard.FocusedElement, DockPanelFocusElement)
     SetFocusInDockPanelFocusElement(fe, dataEditView, isShift)
    End If

   End If
   Return True
  End Function

#Region "#############################SetFocus Stuff##########################################"

  ''' <summary>
  ''' Focus leaves the button bar for the edit part's main page group. The DataEdit layout manager
  ''' is found among the view's visual children, and nothing happens if it is missing. Shift selects
  ''' the tab of the last visible page and focuses its last element. Plain Tab selects tab 0 and
  ''' focuses the first element. The tab is selected before MoveFocus so the traversal starts from
  ''' the page just shown.
  ''' </summary>
  Private Shared Sub SetFocusInButtonBar(dataEditView As DataEditPartView, isShift As Boolean)
   Dim myManager As MyDockLayoutManager = (From obj In LayoutTreeHelper.GetVisualChildren(dataEditView) Where TypeOf obj Is Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).OfType(Of Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).FirstOrDefault
   If myManager Is Nothing = False Then
    If isShift Then
     DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).SelectedTabIndex = DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).VisiblePages.LastOrDefault().TabIndex
     DirectCast(myManager.LayoutMainEditGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
    Else
     DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).SelectedTabIndex = 0
     DirectCast(myManager.LayoutMainEditGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
    End If
   End If
  End Sub

  Private Shared Sub SetFocusInSelectionPart(selectionView As SelectionPartView, isShift As Boolean)

   ' This only acts when focus sits on a DockPanelFocusElement inside a StackPanel named
   ' "ButtonsPanel", which means leaving the selection part's buttons. Other focus positions are
   ' ignored.
   If TypeOf Keyboard.FocusedElement Is DockPanelFocusElement AndAlso (From obj In LayoutTreeHelper.GetVisualParents(DirectCast(Keyboard.FocusedElement, DockPanelFocusElement)) Where TypeOf obj Is StackPanel).OfType(Of StackPanel).Where(Function(item) item.Name = "ButtonsPanel").FirstOrDefault Is Nothing = False Then
    ' This is the Selection layout manager, a different type from the DataEdit one used elsewhere.
    ' Its main group is MainDocumentGroup, and it gets the same last-page or first-page handling.
    Dim myManager As Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.MyDockLayoutManager = (From obj In LayoutTreeHelper.GetVisualChildren(selectionView) Where TypeOf obj Is Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.MyDockLayoutManager).OfType(Of Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.MyDockLayoutManager).FirstOrDefault
    If myManager Is Nothing = False Then
     If isShift Then
      DirectCast(myManager.MainDocumentGroup, LayoutGroup).SelectedTabIndex = DirectCast(myManager.MainDocumentGroup, LayoutGroup).VisiblePages.LastOrDefault().TabIndex
      DirectCast(myManager.MainDocumentGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
     Else
      DirectCast(myManager.MainDocumentGroup, LayoutGroup).SelectedTabIndex = 0
      DirectCast(myManager.MainDocumentGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
     End If
    End If
   End If
  End Sub

  Private Shared Sub SetFocusInDockPanelFocusElement(focusElement As DockPanelFocusElement, dataEditView As DataEditPartView, isShift As Boolean)
   ' Elements flagged OnlyOnShift react only to Shift+Tab. HasFlag is used here, so Shift combined
   ' with other keys still passes.
   If focusElement.OnlyOnShift AndAlso Not Keyboard.Modifiers.HasFlag(ModifierKeys.Shift) Then
    Return
   End If

   Dim buttonBar = (From obj In LayoutTreeHelper.GetVisualParents(focusElement) Where TypeOf (obj) Is Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.PrimaryButtonBar).OfType(Of Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.PrimaryButtonBar).FirstOrDefault()
   If buttonBar Is Nothing = False Then
    ' The edit view is found again from the focus element's own ancestors, and this replaces the
    ' dataEditView argument before the layout manager is searched.
    dataEditView = (From obj In LayoutTreeHelper.GetVisualParents(focusElement) Where TypeOf (obj) Is DataEditPartView).OfType(Of DataEditPartView).FirstOrDefault()
    Dim myManager As MyDockLayoutManager = (From obj In LayoutTreeHelper.GetVisualChildren(dataEditView) Where TypeOf obj Is Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).OfType(Of Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).FirstOrDefault
    If myManager Is Nothing = False Then
     If isShift Then
      DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).SelectedTabIndex = DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).VisiblePages.LastOrDefault().TabIndex
      DirectCast(myManager.LayoutMainEditGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
     Else
      DirectCast(myManager.LayoutMainEditGroup, LayoutGroup).SelectedTabIndex = 0
      DirectCast(myManager.LayoutMainEditGroup, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
     End If
    End If

   End If
  End Sub

  ''' <summary>
  ''' Finds the page to move to within the focused group and stores the move, without running it, in
  ''' invokedAction. The boolean result is never assigned, so callers get the default value.
  ''' </summary>
  Private Shared Function SetFocusInDocumentGroup(manager As DockLayoutManager, focusedDocumentGroup As DocumentGroup, focusedDocumentPanel As DocumentPanel, dataEditView As DataEditPartView, selectionView As SelectionPartView, ByRef invokedAction As Action, isShift As Boolean) As Boolean

   Dim detailsGroup As DevExpress.Xpf.Docking.DocumentGroup = Nothing
   Dim mainGroup As DevExpress.Xpf.Docking.DocumentGroup = Nothing

   ' The group's role depends on the manager type. An edit manager gives both the main group and,
   ' if there is one, a detail group. A selection manager gives only the main group, so
   ' detailsGroup stays Nothing and isInDetailGroup is False.
   If TypeOf manager Is Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager Then
    mainGroup = DirectCast(manager, Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).LayoutMainEditGroup
    detailsGroup = DirectCast(manager, Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View.MyDockLayoutManager).TryGetLayoutDetailGroup()
   ElseIf TypeOf manager Is Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.MyDockLayoutManager Then
    mainGroup = DirectCast(manager, Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View.MyDockLayoutManager).MainDocumentGroup
   End If

   Dim isInDetailGroup As Boolean = focusedDocumentGroup Is detailsGroup
   Dim isInMainGroup As Boolean = focusedDocumentGroup Is mainGroup
   Dim pagesCountG As Integer = (From i As BaseLayoutItem In DirectCast(focusedDocumentGroup, LayoutGroup).Items Where i.Visibility = Visibility.Visible).Count

   ' The index and the count cover all items, hidden ones included. The loops below skip hidden
   ' items themselves. The first and last visible pages mark the edges where focus leaves the
   ' group.
   Dim focusedDocumentPanelIndex As Integer = DirectCast(focusedDocumentGroup, LayoutGroup).Items.IndexOf(focusedDocumentPanel)
   Dim pagesCount As Integer = DirectCast(focusedDocumentGroup, LayoutGroup).Items.Count
   Dim lastVisiblePage As BaseLayoutItem = (From i As BaseLayoutItem In DirectCast(focusedDocumentGroup, LayoutGroup).Items Where i.Visibility = Visibility.Visible).LastOrDefault()
   Dim firstVisiblePage As BaseLayoutItem = (From i As BaseLayoutItem In DirectCast(focusedDocumentGroup, LayoutGroup).Items Where i.Visibility = Visibility.Visible).FirstOrDefault()
   Dim dataEditViewModel As DataEditPartViewModel = Nothing
   Dim visibleOredefFields As New List(Of VisibleOrderedFieldsInfo)

   ' Field data exists only when the view's DataContext is a DataEditPartViewModel. Without it the
   ' list stays empty, every page counts 0 tab-stop fields, and the loops run to the group's edge,
   ' so focus leaves to the buttons.
   If dataEditView Is Nothing = False Then
    If TypeOf dataEditView.DataContext Is DataEditPartViewModel Then
     dataEditViewModel = DirectCast(dataEditView.DataContext, DataEditPartViewModel)
     dataEditViewModel.GetVisibleOrderedFields(visibleOredefFields)
    End If
   End If

   ' Decides whether a field can take Tab focus. A multi-field edit counts if any of its visible
   ' ordered columns matches, by name, a field of the sub part's first template that has IsTabStop
   ' set. If no column matches, or the list is empty, the result is False.
   Dim predicate As Func(Of VisibleOrderedFieldsInfo, Boolean) = Function(f)
                                                                  If TypeOf f.DataField Is DataFieldMultiEditViewModel Then
                                                                   Dim mEditModel As DataFieldMultiEditViewModel = DirectCast(f.DataField, DataFieldMultiEditViewModel)
                                                                   Dim selectedColumns As New List(Of String)

                                                                   mEditModel.GetVisibleOrderedColumns(selectedColumns)

                                                                   Dim subPart As Renlarex.Shared.RealTimeData.Common.MultiDataEditPart = dataEditViewModel.Metadata.Fields.GetItemEx(f.DataField.Name).SubPart

                                                                   For Each columnName In selectedColumns

                                                                    Dim field = subPart.Templates(0).Fields.Where(Function(x) x.Name = columnName).FirstOrDefault

                                                                    If field.IsTabStop Then Return True
                                                                   Next
                                                                  Else
                                                                   Return f.DataField.IsTabStop
                                                                  End If
                                                                  Return False
                                                                 End Function


   ' A candidate page's fields are matched by comparing the page's DataEditPage Title with each
   ' field's PageName.
   Dim pageNameToNavigateTo As String = String.Empty
   Dim visibleOredefFieldsInPageToNavigateTo As New List(Of VisibleOrderedFieldsInfo)
   Dim previousPageIndex As Integer
   Dim nextPageIndex As Integer

   Dim visibleOrderedFieldsCountOfPageToNavigateTo As Integer = 0
   If isShift Then
    ' Item 0 is never checked: the test and the loop both stop above 0. If the search reaches 0,
    ' Items(0) becomes the target. For example, with the focused index at 3, items 2 and 1 are
    ' checked, and if both are hidden or have no tab stops, item 0 is activated.
    previousPageIndex = focusedDocumentPanelIndex - 1
    If previousPageIndex > 0 Then
     ' If an item's DataContext is not a DataEditPage, the page name and field list from the
     ' previous candidate are kept, so its count carries over.
     If TypeOf (DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex), FrameworkElement).DataContext) Is DataEditPage Then
      pageNameToNavigateTo = (DirectCast(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex), FrameworkElement).DataContext, DataEditPage).Title)
      visibleOredefFieldsInPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFields Where f.PageName = pageNameToNavigateTo).ToList
     End If
     visibleOrderedFieldsCountOfPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFieldsInPageToNavigateTo Where predicate(f)).Count
    End If


    ' The loop steps back past pages that are hidden or have no tab-stop field, and stops at index
    ' 0.
    Do While previousPageIndex > 0 AndAlso (CType(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex), FrameworkElement), UIElement).Visibility <> Visibility.Visible OrElse visibleOrderedFieldsCountOfPageToNavigateTo = 0)
     previousPageIndex -= 1

     If previousPageIndex > 0 Then
      If TypeOf (DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex), FrameworkElement).DataContext) Is DataEditPage Then
       pageNameToNavigateTo = (DirectCast(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex), FrameworkElement).DataContext, DataEditPage).Title)
       visibleOredefFieldsInPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFields Where f.PageName = pageNameToNavigateTo).ToList
      End If
      visibleOrderedFieldsCountOfPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFieldsInPageToNavigateTo Where predicate(f)).Count
     End If
    Loop
   Else
    ' Example with 4 items and focus on index 1: item 2 is hidden, so the loop moves to 3. If item
    ' 3 has 2 tab-stop fields, the loop stops and item 3 is activated. If it has none, the index
    ' reaches 4, which equals pagesCount, and focus goes to the buttons.
    nextPageIndex = focusedDocumentPanelIndex + 1
    If nextPageIndex < pagesCount Then
     If TypeOf (DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex), FrameworkElement).DataContext) Is DataEditPage Then
      pageNameToNavigateTo = (DirectCast(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex), FrameworkElement).DataContext, DataEditPage).Title)
      visibleOredefFieldsInPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFields Where f.PageName = pageNameToNavigateTo).ToList
     End If
     visibleOrderedFieldsCountOfPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFieldsInPageToNavigateTo Where predicate(f)).Count

     Do While nextPageIndex < pagesCount AndAlso (CType(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex), FrameworkElement), UIElement).Visibility <> Visibility.Visible OrElse visibleOrderedFieldsCountOfPageToNavigateTo = 0)
      nextPageIndex += 1
      If nextPageIndex < pagesCount Then
       If TypeOf (DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex), FrameworkElement).DataContext) Is DataEditPage Then
        pageNameToNavigateTo = (DirectCast(DirectCast(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex), FrameworkElement).DataContext, DataEditPage).Title)
        visibleOredefFieldsInPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFields Where f.PageName = pageNameToNavigateTo).ToList
       End If
       visibleOrderedFieldsCountOfPageToNavigateTo = (From f As VisibleOrderedFieldsInfo In visibleOredefFieldsInPageToNavigateTo Where predicate(f)).Count
      End If
     Loop
    End If

   End If

   ' The action captures the computed indexes and views, so it runs the move later against them.
   ' In the detail group no page switch happens; focus only moves to the first or last element of
   ' the selected item.
   invokedAction = Sub()

                    If Not isInDetailGroup Then
                     If isShift Then

                      ' An index of -1 means the focused panel was item 0. Leaving through the
                      ' first visible page also goes to the buttons.
                      If (previousPageIndex = -1 OrElse DirectCast(focusedDocumentGroup, LayoutGroup).Items(focusedDocumentPanelIndex) Is firstVisiblePage) Then
                       If dataEditView Is Nothing = False Then
                        ' ButtonStack is focused first, and then the code checks where focus
                        ' really landed. If the stack holds it, focus goes to the stack's last
                        ' element. If not, focus wraps round to the last element of the last
                        ' visible page.
                        dataEditView.PrimaryButtonBar.ButtonStack.Focus()

                        'check that the focus is really inside the primary dataset, it can, if this is the defaultpage go to the edit page
                        If dataEditView.PrimaryButtonBar.ButtonStack.IsKeyboardFocusWithin Then
                         dataEditView.PrimaryButtonBar.ButtonStack.MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
                        Else
                         manager.DockController.Activate(lastVisiblePage)
                         lastVisiblePage.MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
                        End If
                       End If
                       If selectionView Is Nothing = False Then
                        ' In a selection part, Shift+Tab at the start goes to the last Button in
                        ' ButtonsPanel.
                        LayoutTreeHelper.GetVisualChildren(selectionView.ButtonsPanel).OfType(Of System.Windows.Controls.Button).LastOrDefault().Focus()
                       End If
                      Else
                       ' The page is activated before MoveFocus so that its content is the one
                       ' being traversed.
                       manager.DockController.Activate(DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex))
                       DirectCast(focusedDocumentGroup, LayoutGroup).Items(previousPageIndex).MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))

                      End If
                     Else
                      ' At the end of the group, Tab goes to the first button. If the button stack
                      ' does not end up holding focus, focus wraps round to the first visible page
                      ' instead.
                      If (nextPageIndex = pagesCount OrElse DirectCast(focusedDocumentGroup, LayoutGroup).Items(focusedDocumentPanelIndex) Is lastVisiblePage) Then

                       If dataEditView Is Nothing = False Then
                        dataEditView.PrimaryButtonBar.ButtonStack.Focus()
                        dataEditView.PrimaryButtonBar.ButtonStack.MoveFocus(New TraversalRequest(FocusNavigationDirection.First))

                        'check that the focus is really inside the primary dataset, it can, if this is the defaultpage go to the edit page
                        If Not dataEditView.PrimaryButtonBar.ButtonStack.IsKeyboardFocusWithin Then
                         manager.DockController.Activate(firstVisiblePage)
                         firstVisiblePage.MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
                        End If
                       End If

                       If selectionView Is Nothing = False Then
                        ' In a selection part, Tab at the end goes to the first Button in
                        ' ButtonsPanel.
                        LayoutTreeHelper.GetVisualChildren(selectionView.ButtonsPanel).OfType(Of System.Windows.Controls.Button).FirstOrDefault().Focus()
                       End If
                      Else
                       manager.DockController.Activate(DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex))
                       DirectCast(focusedDocumentGroup, LayoutGroup).Items(nextPageIndex).MoveFocus(New TraversalRequest(FocusNavigationDirection.First))

                      End If
                     End If
                    Else
                     If isShift Then
                      DirectCast(focusedDocumentGroup.SelectedItem, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.Last))
                     Else
                      DirectCast(focusedDocumentGroup.SelectedItem, FrameworkElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
                     End If
                    End If
                   End Sub

  End Function

  ''' <summary>
  ''' Returns True when navigation may leave the grid and False when the grid should keep the key.
  ''' Missing focus, grid, view or current column all give True. Focus outside a
  ''' CustomEditCellEditor gives False.
  ''' </summary>
  Private Shared Function SetFocusInMultiEdit(multiEdit As DataFieldMultiEdit.DataFieldMultiEdit, isShift As Boolean) As Boolean
   Dim uiel As UIElement = TryCast(Keyboard.FocusedElement, UIElement)
   If uiel Is Nothing Then Return True

   Dim cellEditor = (From obj In LayoutTreeHelper.GetVisualParents(uiel) Where TypeOf obj Is CustomEditCellEditor).OfType(Of CustomEditCellEditor).FirstOrDefault()
   If cellEditor Is Nothing Then Return False

   If multiEdit.dataGrid1 Is Nothing Then Return True
   If multiEdit.dataGrid1.View Is Nothing Then Return True

   If multiEdit.dataGrid1.CurrentColumn Is Nothing Then Return True

   Dim colvm As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.ColumnViewModel = TryCast(multiEdit.dataGrid1.CurrentColumn.DataContext, Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit.ColumnViewModel)
   ' A focused row handle of -2147483647 counts as the last row. With a single visible row it also
   ' counts as the first row.
   Dim isLastRow As Boolean = (If(multiEdit.dataGrid1.View.FocusedRowHandle = -2147483647 OrElse multiEdit.dataGrid1.View.FocusedRowHandle = multiEdit.dataGrid1.View.DataControl.VisibleRowCount - 1, True, False))
   Dim isFirstRow As Boolean = (If(multiEdit.dataGrid1.View.FocusedRowHandle = 0 OrElse (multiEdit.dataGrid1.VisibleRowCount = 1 And multiEdit.dataGrid1.View.FocusedRowHandle = -2147483647), True, False))
   ' The first and last editors are the tab-stop CustomEditCellEditors among the view's visual
   ' children. Only the focused editor's column name is compared with theirs.
   Dim isLastCceAsFocusedColumn As Boolean = (cellEditor.Column.Name() Is LayoutTreeHelper.GetVisualChildren(multiEdit.dataGrid1.View).OfType(Of CustomEditCellEditor).Where(Function(cece) cece.Column.TabStop).LastOrDefault().Column.Name())
   Dim isFirstCceAsFocusedColumn As Boolean = (cellEditor.Column.Name() Is LayoutTreeHelper.GetVisualChildren(multiEdit.dataGrid1.View).OfType(Of CustomEditCellEditor).Where(Function(cece) cece.Column.TabStop).FirstOrDefault().Column.Name())

   ' Plain Tab stays in the grid unless the current column is a main field with no current item,
   ' AllowLeaveFocusOnTab is set, or focus is on the last tab-stop column of the last row. For
   ' example, with 3 rows and focus on row 1's last column, Tab stays; on row 2 it leaves.
   If Not (colvm IsNot Nothing AndAlso colvm.IsMainField AndAlso multiEdit.dataGrid1.View.DataControl.CurrentItem Is Nothing) AndAlso
     multiEdit.dataGrid1.View.AllowLeaveFocusOnTab = False AndAlso
     isShift = False AndAlso (isLastCceAsFocusedColumn = False OrElse isLastRow = False) Then
    Return False
   End If
   ' Shift+Tab leaves only from the first tab-stop column of the first row. The main-field and
   ' AllowLeaveFocusOnTab exceptions apply only to plain Tab.
   If isShift AndAlso (isFirstCceAsFocusedColumn = False OrElse isFirstRow = False) Then
    Return False
   End If

   Return True
  End Function
#End Region
 End Class
End Namespace
