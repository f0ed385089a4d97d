Imports System.Threading
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls

    Public Delegate Sub AsyncLoadCompletedHandler(sender As Object, e As AsyncLoadCompletedEventArgs)
    Public Delegate Sub ItemSelectedHandler(sender As Object, e As ItemSelectedEventArgs)
    Public Delegate Sub ItemSelectionChangingHandler(sender As Object, e As ItemSelectionChangingEventArgs)

    ''' <summary>
    ''' The master side of PartControlBase: the events by which a part tells its detail parts,
    ''' data edit and data search parents that a row is about to be selected, was selected, or
    ''' that loading ended; the service keys of the parts it is linked to; and the state of the
    ''' async action queue that ExecuteAsyncAction keeps.
    ''' </summary>
    Partial Public MustInherit Class PartControlBase

        Public Event AsyncLoadCompleted As AsyncLoadCompletedHandler Implements IPartControl.AsyncLoadCompleted
        Public Event ItemSelected As ItemSelectedHandler Implements IPartControl.ItemSelected
        Public Event ItemSelectionChanging As ItemSelectionChangingHandler Implements IPartControl.ItemSelectionChanging
        Public Event AsyncLoading As EventHandler

        ''' <summary>
        ''' The last action started by ExecuteAsyncAction and the source that cancels it.
        ''' </summary>
        Private _lastCancellationTokenSource As CancellationTokenSource
        Private _lastAction As Task

        ''' <summary>
        ''' Whether the part takes part in updates; detail parts stay inactive until their master
        ''' has delivered a selection.
        ''' </summary>
        Public Property IsActive As Boolean Implements IPartControl.IsActive

        ''' <summary>
        ''' The service key of the master-detail, data search or data edit part that holds this part.
        ''' </summary>
        Public Property MdeServiceGuid As Guid Implements IPartControl.MdeServiceGuid
        Public Property DataSearchServiceGuid As Guid Implements IPartControl.DataSearchServiceGuid
        Public Property DataEditServiceGuid As Guid Implements IPartControl.DataEditServiceGuid

        ''' <summary>
        ''' A part that loads in the background tells the recent list update to wait for it.
        ''' </summary>
        Protected Sub NotifyAsyncLoading()
            IsLoadingAsync = True
            RaiseEvent AsyncLoading(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The load ended normally.
        ''' </summary>
        Protected Sub NotifyAsyncLoadCompleted()
            NotifyAsyncLoadCompleted(False, False)
        End Sub

        Protected Sub NotifyAsyncLoadCompleted(isCanceled As Boolean, isError As Boolean)
            RaiseEvent AsyncLoadCompleted(Me, New AsyncLoadCompletedEventArgs(isCanceled, isError))
        End Sub

        ''' <summary>
        ''' Tells the linked parts that the row given by its drill-down keys is now selected.
        ''' </summary>
        Friend Sub NotifyItemSelected(parameter As DrilldownParameter)
            RaiseEvent ItemSelected(Me, New ItemSelectedEventArgs(parameter))
        End Sub

        ''' <summary>
        ''' Asks the linked parts whether the selection may move from one row to another; True
        ''' means a handler vetoed it.
        ''' </summary>
        Friend Function NotifyItemSelectionChangingAsync(oldParameter As DrilldownParameter, newParameter As DrilldownParameter) As Task(Of Boolean)
            Return OnItemSelectionChangingAsync(newParameter, oldParameter)
        End Function

    End Class

End Namespace
