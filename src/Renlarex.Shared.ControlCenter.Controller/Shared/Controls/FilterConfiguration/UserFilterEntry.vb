Namespace [Shared].Controls.FilterConfiguration

    ''' <summary>
    ''' A saved user filter offered in the filter settings list, by its name.
    ''' </summary>
    Public Class UserFilterEntry

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

End Namespace
