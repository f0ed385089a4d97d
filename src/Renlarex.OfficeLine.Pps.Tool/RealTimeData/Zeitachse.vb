Namespace Global.Renlarex.OfficeLine.Shared.RealTimeData.PlaceholderHandler

    ''' <summary>
    ''' Die Werte der Platzhalter einer Konfiguration, Schlüssel ist der Platzhaltername.
    ''' </summary>
    Public Class PlaceholderParameterBag
        Inherits Dictionary(Of String, Object)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

    End Class

End Namespace

Namespace Global.Renlarex.OfficeLine.Shared.RealTimeData.PlaceholderHandler.Zeitachse

    ''' <summary>
    ''' Die Zeiteinheit der Zeitachse einer Kennzahl.
    ''' </summary>
    Public Enum Zeiteinheit
        Tag = 0
        Woche = 1
        Monat = 2
        Quartal = 3
        Jahr = 4
    End Enum

    ''' <summary>
    ''' Der Platzhalter der Zeitachse: liefert die Zeiteinheit, die die Konfiguration für den Platzhalter festlegt.
    ''' </summary>
    Public Class WhereClauseExpression

        Private _parameterBag As PlaceholderParameterBag
        Private _zeiteinheit As Zeiteinheit = Zeiteinheit.Tag

        Public Property parameterBag As PlaceholderParameterBag
            Get
                Return _parameterBag
            End Get
            Set(ByVal value As PlaceholderParameterBag)
                _parameterBag = value
            End Set
        End Property

        ''' <summary>
        ''' Die Zeiteinheit nach dem letzten Entry; ohne Wert im Platzhalter Tag.
        ''' </summary>
        Public ReadOnly Property Zeiteinheit As Zeiteinheit
            Get
                Return _zeiteinheit
            End Get
        End Property

        ''' <summary>
        ''' Liest den Platzhalter placeholderName aus parameterBag. Der Wert ist eine Zeiteinheit, ihr Name oder ihre Zahl.
        ''' </summary>
        Public Sub Entry(ByVal configurationId As String, ByVal tableName As String, ByVal fieldName As String, ByVal placeholderName As String)
            Dim value As Object = Nothing

            If _parameterBag Is Nothing OrElse Not _parameterBag.TryGetValue(placeholderName, value) OrElse value Is Nothing Then Return

            Dim parsed As Zeiteinheit
            If TypeOf value Is Zeiteinheit Then
                _zeiteinheit = DirectCast(value, Zeiteinheit)
            ElseIf [Enum].TryParse(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), True, parsed) AndAlso [Enum].IsDefined(GetType(Zeiteinheit), parsed) Then
                _zeiteinheit = parsed
            End If
        End Sub

    End Class

End Namespace
