Namespace Interop

    ''' <summary>
    ''' Code pages the sources of this assembly are written in.
    ''' </summary>
    Public Enum DevelopmentCodePage
        German = 1252
    End Enum

    ''' <summary>
    ''' Records on the assembly which code page its sources (texts, messages) were developed in.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Assembly)>
    Public NotInheritable Class DevelopmentCodePageAttribute
        Inherits Attribute

        Private ReadOnly _codePage As DevelopmentCodePage

        Public Sub New(ByVal codePage As DevelopmentCodePage)
            _codePage = codePage
        End Sub

        Public ReadOnly Property CodePage As DevelopmentCodePage
            Get
                Return _codePage
            End Get
        End Property
    End Class

End Namespace
