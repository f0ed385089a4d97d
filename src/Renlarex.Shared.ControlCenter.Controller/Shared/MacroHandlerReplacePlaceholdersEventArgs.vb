Namespace [Shared]


    ''' <summary>
    ''' Event wenn Platzhalter in Macro ersetzt werden ausgeführt wird
    ''' </summary>
    Friend Class MacroHandlerReplacePlaceholdersEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Only the expression is set here; Result and DataField stay at their defaults until a
        ''' handler or caller sets them.
        ''' </summary>
        Sub New(ByVal expression As String)
            MyBase.New()
            Me.Expression = expression
        End Sub

        ''' <summary>
        ''' Das Rückgabewert
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Result() As String = ""

        ''' <summary>
        ''' Gibt die auszuwertende Expression 
        ''' zurück bzw. setzt diese.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Expression() As String = ""

        ''' <summary>
        ''' Das DataField um welches es sich handelt bzw. Nothing
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataField As DataFieldViewModel = Nothing

    End Class


End Namespace
