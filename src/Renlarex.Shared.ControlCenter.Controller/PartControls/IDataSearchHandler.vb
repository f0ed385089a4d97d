Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls

    ''' <summary>
    ''' Raised when the user accepts the selected row of a search part (double click or Enter).
    ''' </summary>
    Public Delegate Sub AcceptSelectedRowHandler(sender As Object, e As AcceptSelectedRowEventArgs)

    ''' <summary>
    ''' Asks the parent whether Enter may accept the selected row.
    ''' </summary>
    Public Delegate Sub CanAcceptRowWithEnterHandler(sender As Object, e As CanAcceptRowWithEnterEventArgs)

    ''' <summary>
    ''' A part that a data search or data edit parent uses to pick records (list and tree parts).
    ''' </summary>
    Friend Interface IDataSearchHandler
        Event AcceptSelectedRow As AcceptSelectedRowHandler
        Event CanAcceptRowWithEnter As CanAcceptRowWithEnterHandler
        Function GetSelectedRows() As List(Of Row)
        Property HasDataEditParent As Boolean
        Property HasDataSearchParent As Boolean
        Property IsMultiSelect As Boolean
        Sub NotifyDiscardSelectedItem(primKeySegments As NamedParameters)
        Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean)
        Sub NotifyInsertNewItem(primKeySegments As NamedParameters)
        Sub NotifyItemDeleted(primKeySegments As NamedParameters)
        Function NotifySelectItem(row As DataContainer, silent As Boolean) As Boolean
        Sub NotifyUpdateSelectedItem(primKeySegments As NamedParameters)
        Property ParentKey As String
        Sub RaiseAcceptSelectedRow(row As DataContainer, ByRef handled As Boolean)
        Sub RaiseCanAcceptRowWithEnter(e As CanAcceptRowWithEnterEventArgs)
        Function SelectRow(values As Dictionary(Of String, String)) As Boolean
        ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit
        Sub UpdateRequestFromView()
    End Interface

End Namespace
