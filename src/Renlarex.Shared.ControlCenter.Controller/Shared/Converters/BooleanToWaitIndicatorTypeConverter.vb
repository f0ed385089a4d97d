' Maps a Boolean binding value to one of two DevExpress WaitIndicatorType values that are fixed
' when the converter is built, and maps them back. The class is also a MarkupExtension whose
' ProvideValue returns itself, so XAML can create it inline and pass both types as constructor
' arguments. Convert picks the true type only for a boxed True. ConvertBack recovers True only
' from the true type.
Imports DevExpress.Xpf.Grid
Imports System.Windows.Data
Imports System.Windows.Markup

Namespace [Shared].Converters
    ''' <summary>
    ''' Konverter um DevExpress-typen von einem Boolean-Wert abzuleiten
    ''' </summary>
    Friend Class BooleanToWaitIndicatorTypeConverter

        Inherits MarkupExtension
        Implements IValueConverter

        Public Sub New(ByVal falseWaitIndicatorTypeIn As WaitIndicatorType, ByVal trueWaitIndicatorTypeIn As WaitIndicatorType)
            Me.FalseWaitIndicatorType = falseWaitIndicatorTypeIn
            Me.TrueWaitIndicatorType = trueWaitIndicatorTypeIn
        End Sub

        ''' <summary>
        ''' ConstructorArgument ties each property to its constructor parameter, so XAML
        ''' serialization can write the converter back as a constructor call.
        ''' </summary>
        <ConstructorArgument("falseWaitIndicatorTypeIn")> _
        Public Property FalseWaitIndicatorType As WaitIndicatorType

        <ConstructorArgument("trueWaitIndicatorTypeIn")> _
        Public Property TrueWaitIndicatorType As WaitIndicatorType

        ''' <summary>
        ''' Konvertiert ein Boolean-Wert in den gewählten DevExpress WaitIndicatorType
        ''' </summary>
        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

            ' Null, False and any non-Boolean value all fall through to the false type.
            If TypeOf (value) Is Boolean AndAlso CBool(value) Then
                Return TrueWaitIndicatorType
            End If
            Return FalseWaitIndicatorType
        End Function

        ''' <summary>
        ''' konvertiert ein DevExpress WaitindicatorType auf ein Boolean zurück
        ''' </summary>
        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' The types are compared by their integer values. If both configured types are equal,
            ' every WaitIndicatorType of that value maps back to True, and the false type can
            ' never be recovered.
            If TypeOf (value) Is WaitIndicatorType AndAlso CInt(value) = CInt(TrueWaitIndicatorType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Each XAML usage builds its own instance through the constructor, and that instance
        ''' serves as the converter.
        ''' </summary>
        Public Overrides Function ProvideValue(serviceProvider As System.IServiceProvider) As Object
            Return Me
        End Function
    End Class
End Namespace
