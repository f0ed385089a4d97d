Imports System.Globalization
Imports System.Windows.Markup

''' <summary>
'''     Markup extension for localization
''' </summary>
Friend Class TranslateExtension
    Inherits MarkupExtension
#Region "Member"

    ''' <summary>
    ''' The stored value is a resource key, not display text.
    ''' </summary>
    Private _ResourceKey As String

#End Region

#Region "Constructor"

    ''' <summary>
    '''     Initializes a new instance of the <see cref="TranslateExtension" /> class.
    ''' </summary>
    ''' <param name="text">The text.</param>
    Public Sub New(text As String)
        ResourceKey = text
    End Sub

#End Region

#Region "Properties"

    Public Property ResourceKey As String
        Get
            Return _ResourceKey
        End Get
        Set
            _ResourceKey = Value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
        ' The culture is read when the markup is resolved, so a later culture change does not
        ' update values already resolved. An unknown key yields Nothing.
        Return My.Resources.Resources.ResourceManager.GetString(ResourceKey, CultureInfo.CurrentCulture)
    End Function

#End Region
End Class
