Imports Renlarex.Shared.ControlCenter.Controller
#If Not JETBRAINS_ANNOTATIONS_SOURCE Then
' ReSharper disable CheckNamespace
Namespace Global.JetBrains.Annotations
' ReSharper restore CheckNamespace

''' <summary>
''' Tells code analysis tools if the method does not make any observable state changes.
''' </summary>
<AttributeUsage(System.AttributeTargets.Method)> _
Public NotInheritable Class PureAttribute
Inherits Attribute
End Class

''' <summary>
''' Do not reorder entries inside the collection/call as it may break the semantic of some members.
''' </summary>
<AttributeUsage(System.AttributeTargets.All)>
Friend NotInheritable Class NoReorder
Inherits Attribute
End Class

''' <summary>
''' Denotes the Razor section.
''' </summary>
<AttributeUsage(System.AttributeTargets.Assembly, AllowMultiple:=true)> _
Friend NotInheritable Class RazorDirectiveAttribute
Inherits System.Attribute

    ''' <summary>
    ''' Creates new attribute instance.
    ''' </summary>
    ''' <param name="directiveName">Directive.</param>
    Public Sub New(<NotNull> directiveName As System.String)
        ' Directive is assigned only here; the private setter keeps it fixed after construction.
        ' NotNull is a hint for analysis tools and does not reject null at runtime.
        Directive = directiveName
    End Sub

    ''' <summary>
    ''' Backing field of Directive, written only through the private setter.
    ''' </summary>
    Private m_Directive as String

    ''' <summary>
    ''' Directive.
    ''' </summary>
    <NotNull> _
    Public Property Directive As String
        Get
            Return Me.m_Directive
        End Get
        Private Set(value As String)
            Me.m_Directive = value
        End Set
    End Property

End Class

''' <summary>
''' Denotes the common helper.
''' </summary>
<AttributeUsage(System.AttributeTargets.Method)> _
Friend NotInheritable Class RazorHelperCommonAttribute
Inherits System.Attribute
End Class

''' <summary>
''' Denotes the Razor layout section.
''' </summary>
<AttributeUsage(System.AttributeTargets.Property)> _
Friend NotInheritable Class RazorLayoutAttribute
Inherits System.Attribute
End Class

''' <summary>
''' Denotes the Razor write literal method.
''' </summary>
<AttributeUsage(System.AttributeTargets.Method)> _
Friend NotInheritable Class RazorWriteLiteralMethodAttribute
Inherits System.Attribute
End Class

''' <summary>
''' Denotes the Razor write method.
''' </summary>
<AttributeUsage(System.AttributeTargets.Method)> _
Friend NotInheritable Class RazorWriteMethodAttribute
Inherits System.Attribute
End Class

''' <summary>
''' Denotes the Razor write method parameter.
''' </summary>
<AttributeUsage(System.AttributeTargets.Parameter)> _
Friend NotInheritable Class RazorWriteMethodParameterAttribute
Inherits System.Attribute
End Class

End Namespace
#End If
