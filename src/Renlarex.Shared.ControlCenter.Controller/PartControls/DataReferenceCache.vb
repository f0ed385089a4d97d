Imports System.Collections.Concurrent
Imports System.Threading
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls

    ''' <summary>
    ''' The rows of the data references (selection lists) of one part, loaded once through the core and
    ''' kept per data reference and drill-down; a refresh loads them again. At most WorkerTasks loads run
    ''' at the same time.
    ''' </summary>
    Public Class DataReferenceCache

        Private ReadOnly _rows As New ConcurrentDictionary(Of String, RowSet)(StringComparer.OrdinalIgnoreCase)
        Private _workerTasks As Integer = 1
        Private _gate As SemaphoreSlim

        ''' <summary>
        ''' How many data references may load at the same time (at least one).
        ''' </summary>
        Public Property WorkerTasks As Integer
            Get
                Return _workerTasks
            End Get
            Set(value As Integer)
                _workerTasks = Math.Max(1, value)
                _gate = Nothing
            End Set
        End Property

        ''' <summary>
        ''' A filtered load (expression given) is neither taken from nor put into the cache.
        ''' </summary>
        Public Async Function GetDataAsync(dataReference As DataReference, drilldown As String, refresh As Boolean, cancellationToken As CancellationToken, Optional expression As Renlarex.Core.Expressions.IExpression = Nothing) As Task(Of RowSet)
            Dim key = dataReference.KeyValue & "|" & drilldown
            Dim rows As RowSet = Nothing
            If expression Is Nothing AndAlso Not refresh AndAlso _rows.TryGetValue(key, rows) Then
                Return rows
            End If

            Dim gate = _gate
            If gate Is Nothing Then
                gate = New SemaphoreSlim(_workerTasks)
                _gate = gate
            End If
            Await gate.WaitAsync(cancellationToken).ConfigureAwait(False)
            Try
                ' The core completes the missing application context itself.
                rows = Await CoreFactory.GetCore().GetDataFromDataReferenceAsync(dataReference.KeyValue, Nothing, expression, cancellationToken).ConfigureAwait(False)
            Finally
                gate.Release()
            End Try
            If rows IsNot Nothing AndAlso expression Is Nothing Then
                _rows(key) = rows
            End If
            Return rows
        End Function

        ''' <summary>
        ''' Forgets all cached rows, so the next request loads them again.
        ''' </summary>
        Public Sub Clear()
            _rows.Clear()
        End Sub

    End Class

End Namespace
