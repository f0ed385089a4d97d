Imports System.Windows.Data
Imports System.Windows.Markup

Namespace PartControls.Link.Converters

    ''' <summary>
    ''' Shows a field path (for example "Kunde.Name") by its last segment, the field's own name.
    ''' </summary>
    Friend Class FieldPathToTitleConverter
        Inherits MarkupExtension
        Implements IMultiValueConverter

        ''' <summary>
        ''' Only the first bound value is read; a missing array, an empty array or a non-string
        ''' first value all give an empty string.
        ''' </summary>
        Public Function Convert(values As Object(), targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IMultiValueConverter.Convert
            Dim path = If(values Is Nothing OrElse values.Length = 0, Nothing, TryCast(values(0), String))
            If path Is Nothing Then Return String.Empty
            ' For "Kunde.Name", LastIndexOf gives 5 and Substring(6) returns "Name"; a path with
            ' no dot gives -1 + 1 = 0, so the whole path is returned, and a trailing dot gives an
            ' empty string.
            Return path.Substring(path.LastIndexOf("."c) + 1)
        End Function

        Public Function ConvertBack(value As Object, targetTypes As Type(), parameter As Object, culture As Globalization.CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
            Throw New NotSupportedException()
        End Function

        Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
            Return Me
        End Function
    End Class

End Namespace
