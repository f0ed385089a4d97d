Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

Namespace PartControls

    ''' <summary>
    ''' A part that navigates the records of a data edit parent (list and tree parts): the parent tells
    ''' it about inserted, changed and deleted records and asks it to select one.
    ''' </summary>
    Friend Interface INavigationPartControl
        Inherits IPartControl
        ''' <summary>
        ''' Repeats the selection members of IDataSearchHandler instead of inheriting it, leaving
        ''' out HasDataSearchParent, SelectRow and UpdateRequestFromView; a class implementing both
        ''' interfaces lists both in each shared member's Implements clause or implements them
        ''' separately.
        ''' </summary>
        Event AcceptSelectedRow As AcceptSelectedRowHandler
        Event CanAcceptRowWithEnter As CanAcceptRowWithEnterHandler
        Function GetSelectedRows() As List(Of Row)
        Property IsMultiSelect As Boolean
        Sub NotifyDiscardSelectedItem(primKeySegments As NamedParameters)
        ''' <summary>
        ''' handled is ByRef, so the value the part writes to it goes back to the caller.
        ''' </summary>
        Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean)
        Sub NotifyInsertNewItem(primKeySegments As NamedParameters)
        Sub NotifyItemDeleted(primKeySegments As NamedParameters)
        Function NotifySelectItem(row As Core.Data.DataContainer, silent As Boolean) As Boolean
        Sub NotifyUpdateSelectedItem(primKeySegments As NamedParameters)
        Property ParentKey As String
        ''' <summary>
        ''' As with NotifyGotoField, handled comes back by reference, so the caller can see what the
        ''' raise set.
        ''' </summary>
        Sub RaiseAcceptSelectedRow(row As Core.Data.DataContainer, ByRef handled As Boolean)
        Sub RaiseCanAcceptRowWithEnter(e As CanAcceptRowWithEnterEventArgs)
        ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
        Sub EditDataLoadedWithoutChanges()
        Function ExecuteMenuFunction(functionName As String) As Boolean
        Function GetHeaderHeight() As Double
        Sub NavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer)
        Sub NavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String)
        ''' <summary>
        ''' Paired with an overload that takes two Boolean flags; an implementer must provide both.
        ''' </summary>
        Sub NotifyRefreshData()
        Sub NotifyRefreshData(removeSelIfSelItemNotFound As Boolean, useAsync As Boolean)
        ''' <summary>
        ''' Typed with the List.View selection view model, so every implementer, whatever its kind,
        ''' exposes that same type.
        ''' </summary>
        Property SelectionViewModel As List.View.ListPartSelectionViewModel
        Sub UpdateNavControlConfigButtons(modelButton As ButtonBar2.Button, searchCtlVisible As Boolean)
        Event ViewInitialized As EventHandler
        Event ShouldParentUpdateButtonBar As ShouldParentUpdateButtonBarHandler
        Event ShouldParentShowSearchControl As ShouldParentShowSearchControlHandler
        Event MacroCommandViaDataEditEvent As MacroCommandViaDataEditEventHandler
        Event GetDataPart As GetDataPartHandler
        Property IsDeferredRefresh As Boolean
        ''' <summary>
        ''' Also declared in IDataSearchHandler; a part implementing both can back the two with one
        ''' property.
        ''' </summary>
        Property HasDataEditParent As Boolean
    End Interface

End Namespace
