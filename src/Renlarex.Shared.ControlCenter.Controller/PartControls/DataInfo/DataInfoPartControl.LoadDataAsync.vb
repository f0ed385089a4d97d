' Loads through the base part control and casts the result to DataContainer; any other non-null
' type throws InvalidCastException.
Imports Renlarex.Core.Data

Namespace PartControls.DataInfo

    Partial Public Class DataInfoPartControl
        Inherits PartControlBase

        Protected Overrides Async Function LoadDataAsync(cw As WorkerIn, ct As Threading.CancellationToken, refresh As Boolean) As Task(Of Object)
            Return DirectCast(Await MyBase.LoadDataAsync(cw, ct, refresh), DataContainer)
        End Function

    End Class

End Namespace
