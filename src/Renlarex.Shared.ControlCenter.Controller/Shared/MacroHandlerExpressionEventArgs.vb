Namespace [Shared]
    ''' <summary>
    ''' Event wenn Expression ausgewertet werden soll
    ''' </summary>
    Friend Class MacroHandlerExpressionEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Result values are not set here; ResultString and ResultBool keep "" and False until a
        ''' handler sets them.
        ''' </summary>
        Sub New(ByVal expression As String, ByVal macroTitle As String)
            MyBase.New()
            Me.Expression = expression
            Me.MacroTitle = macroTitle
        End Sub

        ''' <summary>
        ''' The Macro title
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacroTitle As String = ""

        ''' <summary>
        ''' The result as string
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ResultString As String = ""

        ''' <summary>
        ''' The result as boolean 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ResultBool As Boolean = False

        ''' <summary>
        ''' The experssion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Expression As String = ""

        ''' <summary>
        ''' The data field, if exists
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataField As DataFieldViewModel = Nothing

    End Class


End Namespace
