' Adds a two-argument UpdateAsync overload that forwards to the three-argument one with
' CancellationToken.None, so the update cannot be cancelled.
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports System.Threading

Partial Public MustInherit Class ControlCenterHostBase
    Implements IHostPresenter

    Public Async Function UpdateAsync(mandant As Mandant, parameters As ParameterBag) As Task
        Await UpdateAsync(mandant, parameters, CancellationToken.None)
    End Function
End Class
