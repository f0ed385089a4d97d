Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Markup

Namespace [Shared].Converters

    ''' <summary>
    ''' Represents a converter which converts between the <see cref="Visibility"/> enumeration and an <see cref="Integer"/>.
    ''' </summary>
    ''' <example>
    ''' <Window.Resources>
    '''    <!-- Create instance of converter to use it as a regular StaticResource. -->
    '''    <c:VisibilityToIntConverter x:Key="vis1" Visible="1" Hidden="2" Collapsed="4" />
    '''    <!-- Use it as a MarkupExtension. -->
    '''    <c:VisibilityToIntConverter x:Key="vis2" Visible="1" Collapsed="4" />
    ''' </Window.Resources>
    '''
    ''' <TextBlock Text="{Binding SomeVisibility Converter={StaticResource vis1}}" />
    ''' <TextBlock Text="{Binding SomeVisibility Converter={StaticResource vis2}}" />
    ''' <TextBlock Text="{Binding SomeIntNumber Converter={StaticResource vis2}}" />
    '''
    ''' <!-- You also can use the converter as an in-line MarkupExtension. -->
    ''' <TextBlock Text="{Binding SomeVisibility Converter={c:VisibilityToIntConverter Visible=2, Collapsed=4}}" />
    ''' </example>
    Class VisibilityToIntConverter
        Inherits MarkupExtension
        Implements IValueConverter

        ''' <summary>
        ''' Represents value of the <see cref="Visibility.Visible"/>.
        ''' </summary>
        <ConstructorArgument("visible")>
        Public Property Visible As Integer

        ''' <summary>
        ''' Represents value of the <see cref="Visibility.Hidden"/>.
        ''' </summary>
        <ConstructorArgument("hidden")>
        Public Property Hidden As Integer

        ''' <summary>
        ''' Represents value of the <see cref="Visibility.Collapsed"/>.
        ''' </summary>
        <ConstructorArgument("collapsed")>
        Public Property Collapsed As Integer

        ''' <summary>
        ''' Initializes a new instance of <see cref="VisibilityToIntConverter"/> class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Initializes a new instance of <see cref="VisibilityToIntConverter"/> class.
        ''' </summary>
        ''' <param name="visible">Represents the value of property <see cref="Visibility.Visible"/>.</param>
        ''' <param name="collapsed">Represents the value of property <see cref="Visibility.Collapsed"/>.</param>
        Public Sub New(visible As Integer, collapsed As Integer)
            ' Hidden keeps its default of 0 with this constructor. Converting Hidden therefore
            ' yields 0, and ConvertBack maps 0 to Hidden unless Visible is also 0.
            Me.Visible = visible
            Me.Collapsed = collapsed
        End Sub

        ''' <summary>
        ''' Initializes a new instance of <see cref="VisibilityToIntConverter"/> class.
        ''' </summary>
        ''' <param name="visible">Represents the value of property <see cref="Visibility.Visible"/>.</param>
        ''' <param name="collapsed">Represents the value of property <see cref="Visibility.Collapsed"/>.</param>
        ''' <param name="hidden">Represents the value of property <see cref="Visibility.Hidden"/>.</param>
        Public Sub New(visible As Integer, collapsed As Integer, hidden As Integer)
            ' The argument order is visible, collapsed, hidden, so positional XAML arguments must
            ' follow that order.
            Me.Visible = visible
            Me.Collapsed = collapsed
            Me.Hidden = hidden
        End Sub

        ''' <summary>
        ''' Converts a value of type <see cref="Visibility"/> to an <see cref="Integer"/>.
        ''' </summary>
        ''' <param name="value">Holds the value in the target type to be converted to the source type.</param>
        ''' <param name="targetType">The data type to convert the value to.</param>
        ''' <param name="parameter">Holds an <see cref="Integer"/> optional parameter to use in the converter logic.</param>
        ''' <param name="culture">The language, region and calendar to use as part of the conversion.</param>
        ''' <returns>A converted value.</returns>
        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            ' First obvious step - check either value to convert is <see cref="Visibility"/>.

            If (TypeOf value Is Visibility) Then

                ' Do the logic.
                Select Case CByte(value)
                    ' CByte works because Visibility's underlying type is Byte. Collapsed is not
                    ' listed, so it falls to the default return, as does any value that is not a
                    ' Visibility.
                    Case Visibility.Visible : Return Me.Visible
                    Case Visibility.Hidden : Return Me.Hidden
                End Select
            End If

            ' By default we get Collapsed value, because that's usual logic.
            Return Me.Collapsed
        End Function

        ''' <summary>
        ''' Converts an <see cref="Integer"/> value back to <see cref="Visibility"/> value.
        ''' </summary>
        ''' <param name="value">Holds the value in the target type to be converted to the source type.</param>
        ''' <param name="targetType">The data type to convert value back to.</param>
        ''' <param name="parameter">Holds an <see cref="Integer"/> optional parameter to use in the converter back logic.</param>
        ''' <param name="culture">The language, region and calendar to use as part of the conversion.</param>
        ''' <returns>A converted value.</returns>
        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Check the value to convert back.

            If (TypeOf value Is Integer) Then

                ' Switch on values.
                Select Case CInt(value)
                    ' Select Case takes the first match, so when Visible equals Hidden, a match
                    ' returns Visible. Any Integer matching neither, including Collapsed's own
                    ' number, gives Collapsed, and so does a non-Integer value such as a Long. For
                    ' example, with Visible=1, Collapsed=4 and Hidden unset: 1 gives Visible, 0
                    ' gives Hidden, and 4 or 7 gives Collapsed.
                    Case Me.Visible : Return Visibility.Visible
                    Case Me.Hidden : Return Visibility.Hidden
                End Select
            End If

            ' By default we return Collapsed, to be more user-friendly.
            Return Visibility.Collapsed
        End Function

        ''' <summary>
        ''' When implemented in a derived class, returns an object that is provided
        ''' as the value of the target property for this markup extension.
        ''' </summary>
        ''' <param name="serviceProvider">Object that can provide services for the markup extension.</param>
        ''' <returns>The object value to set on the property where the extension is applied.</returns>
        Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
            ' Returning the instance lets the inline markup form serve directly as the binding's
            ' converter. The ConstructorArgument attributes tie the properties to the constructor
            ' parameters for XAML serialization.
            Return Me
        End Function
    End Class
End Namespace
