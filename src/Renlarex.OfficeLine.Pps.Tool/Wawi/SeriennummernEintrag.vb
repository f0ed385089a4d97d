Namespace Global.Renlarex.OfficeLine.Wawi.LagerEngine

    ''' <summary>
    ''' Eine Seriennummer einer Lagerbuchung.
    ''' </summary>
    Public Class SeriennummernEintrag

        ''' <summary>
        ''' Starts as an empty string, so a new entry's Seriennummer reads as empty rather than
        ''' Nothing until it is set.
        ''' </summary>
        Private _seriennummer As String = String.Empty

        Public Property Seriennummer As String
            Get
                Return _seriennummer
            End Get
            Set(ByVal value As String)
                ' Stores the value as given, without trimming or checks, so Nothing can replace
                ' the initial empty string.
                _seriennummer = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Die Seriennummern einer Lagerbuchung.
    ''' </summary>
    Public Class SeriennummernEintragCollection
        Inherits List(Of SeriennummernEintrag)
    End Class

End Namespace
