Namespace [Shared]

    ''' <summary>
    ''' Serves as state in traffic light controls
    ''' </summary>
    Friend Enum  TrafficLightColors
        ''' <summary>
        ''' Undefined is 0, the default before any color is assigned.
        ''' </summary>
        Undefined

        Red

        Yellow

        Green
    End Enum

End Namespace
