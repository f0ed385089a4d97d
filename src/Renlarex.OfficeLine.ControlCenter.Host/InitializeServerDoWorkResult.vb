Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' Pairs the named parameters with the part they were loaded for.
''' </summary>
Class InitializeServerDoWorkResult

    ''' <summary>
    ''' An empty result: no part found yet and no error.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(params As NamedParameters, part As Part)
        Me.Params = params
        Me.Part = part
    End Sub

    Public Property Part As Part
    Public Property Params As NamedParameters

    ''' <summary>
    ''' The error that ended the server initialization, or Nothing.
    ''' </summary>
    Public Property Oops As Exception
End Class
