' XAML markup extension that replaces itself, when the XAML is loaded, with a string from the
' project's resource table. The resource name can be given positionally or as the ResourceName
' property. The lookup uses the current culture. An empty or missing name yields Nothing.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Markup

Namespace [Shared].Converters
    Friend Class StringResource
        Inherits MarkupExtension

        Private _ResourceName As String

        ''' <summary>
        ''' ConstructorArgument links this property to the resourceName constructor parameter, so
        ''' XAML can set it positionally or by name and serialise it back consistently.
        ''' </summary>
        <ConstructorArgument("resourceName")>
        Public Property ResourceName As String
            Get
                Return _ResourceName
            End Get
            Set(value As String)
                _ResourceName = value
            End Set
        End Property

        Public Sub New()
            ' The parameterless constructor lets XAML use property syntax; it leaves ResourceName
            ' at Nothing until the property is set.
            MyClass.New(Nothing)
        End Sub

        Public Sub New(resourceName As String)
            Me.ResourceName = resourceName
        End Sub

        Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
            If (Not String.IsNullOrEmpty(ResourceName)) Then
                ' ResourceManager.GetString returns Nothing when no resource of that name exists,
                ' so a mistyped name shows as an empty target rather than an error.
                Return My.Resources.ResourceManager.GetString(ResourceName, culture:=CultureInfo.CurrentCulture)
            End If
            Return Nothing
        End Function
    End Class
End Namespace
