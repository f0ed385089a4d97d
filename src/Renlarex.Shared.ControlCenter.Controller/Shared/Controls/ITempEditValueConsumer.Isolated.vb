' Receives a temporary edit value as an untyped Object through SetTempValue.
Namespace [Shared].Controls

    Friend Interface ITempEditValueConsumer
        Sub SetTempValue(newValue As Object)
    End Interface

End Namespace
