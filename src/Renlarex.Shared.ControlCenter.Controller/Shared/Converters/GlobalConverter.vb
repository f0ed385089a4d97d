Imports System.Windows.Data

Namespace [Shared]

    ''' <summary>
    ''' Converter instances the XAML takes as {x:Static shared:GlobalConverter.Name}.
    ''' </summary>
    Public NotInheritable Class GlobalConverter

        ''' <summary>
        ''' True gives Visible; False or Nothing gives Hidden, so the element keeps its space.
        ''' </summary>
        Public Shared ReadOnly NotYesToHidden As IValueConverter = New Converters.BooleanVisibilityHiddenConverter()

        Private Sub New()
        End Sub

    End Class

End Namespace
