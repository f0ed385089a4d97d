' Builds the list part's view model on a worker thread from a value fetched beforehand, and clears
' the current list selection.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Threading
Imports System.Threading.Tasks
Imports Renlarex.Shared.ControlCenter.Common.ListResolving
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.Tools

#End Region

Namespace PartControls.List

    Partial Public Class ListPartControl
        Inherits PartControlBase
        Implements IDataSearchHandler
        Implements INavigationPartControl

#Region "PartControlBase Overrides"

        Protected Overrides Async Function CreateInternalPartViewModelAsync(slot As CreatePartViewModelSlot, cancellationToken As CancellationToken) As Task(Of PartViewModelBase)
            ' Started on the calling thread before Task.Run; the worker only awaits the already
            ' running fetch.
            Dim valueTask = GetValue()

            Return Await Task.Run(Of ListPartViewModel)(Async Function()
                                                            Dim result = Await valueTask

                                                            ' Checked after the value arrives, so a cancelled
                                                            ' request never constructs the view model;
                                                            ' Task.Run's token also prevents starting when
                                                            ' already cancelled.
                                                            cancellationToken.ThrowIfCancellationRequested()

                                                            ' result.Data must be a WorkerIn; any other non-null
                                                            ' type throws.
                                                            Dim pvm As New ListPartViewModel(Me, MyMetadata, DirectCast(result.Data, WorkerIn), ServiceGuid, slot.ParentPvm, slot.DataPart, slot.DataPartViewModel, slot.ListViewModelType)
                                                            pvm.Initialize(cancellationToken)
                                                            Return pvm
                                                        End Function, cancellationToken)
        End Function

        Private Async Sub ResetSelectedItem()
            ' The selection change to nothing is announced before the view is updated.
            Await NotifyItemSelectionChangingAsync(Nothing, Nothing)
            UpdateView(True, False, False)
        End Sub

#End Region

    End Class

End Namespace
