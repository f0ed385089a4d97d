Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows.Media.Imaging

Namespace Converters
    ''' <summary>
    ''' Turns a file name into a BitmapImage loaded from this assembly's Images resource folder.
    ''' </summary>
    Public Class StringImageConverter
        Implements IValueConverter

        ''' <summary>
        ''' Konvertiert einen Wert.
        ''' </summary>
        ''' <param name="value">Der Wert, der von der Bindungsquelle erzeugt wird.</param>
        ''' <param name="targetType">Der Typ der Bindungszieleigenschaft.</param>
        ''' <param name="parameter">Der zu verwendende Konverterparameter.</param>
        ''' <param name="culture">Die im Konverter zu verwendende Kultur.</param>
        ''' <returns>Ein konvertierter Wert. Die Methode gibt den Grenzwert NULL zurück, wenn die Methode nicht konvertiert werden kann.</returns>
        Public Function Convert(ByVal value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' With no file name there is no image, rather than an image built from an empty path.
            If value Is Nothing OrElse String.IsNullOrEmpty(value.ToString()) Then Return Nothing

            ' Create a BitmapImage from location specified 
            ' in string parameter
            Dim imageUri As Uri = New Uri("/Renlarex.OfficeLine.ControlCenter.Host;component/Images/" & value.ToString(), UriKind.Relative)
            Dim bitmap As BitmapImage = New BitmapImage(imageUri)

            Return bitmap
        End Function

        ''' <summary>
        ''' Konvertiert einen Wert.
        ''' </summary>
        ''' <param name="value">Der Wert, der vom Bindungsziel erzeugt wird.</param>
        ''' <param name="targetType">Der Typ, in den konvertiert werden soll.</param>
        ''' <param name="parameter">Der zu verwendende Konverterparameter.</param>
        ''' <param name="culture">Die im Konverter zu verwendende Kultur.</param>
        ''' <returns>Ein konvertierter Wert. Die Methode gibt den Grenzwert NULL zurück, wenn die Methode nicht konvertiert werden kann.</returns>
        Public Function ConvertBack(ByVal value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' The binding is meant to be one-way. Converting back always gives an empty string,
            ' whatever the image.
            Return String.Empty
        End Function
    End Class
End Namespace
