''' <summary>
''' Event arguments that carry no data beyond the base EventArgs.
''' </summary>
Public Class CollectionChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Overridden so ToString yields an empty string rather than the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Empty
    End Function

End Class
