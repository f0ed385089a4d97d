Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' Pairs the named parameters with the part they were loaded for.
''' </summary>
Class InitializeServerDoWorkResult

    Public Sub New(params As NamedParameters, part As Part)
        Me.Params = params
        Me.Part = part
    End Sub

    Public Property Part As Part
    Public Property Params As NamedParameters
End Class
