Imports Renlarex.OfficeLine.Engine

Namespace Global.Renlarex.OfficeLine.Wawi.Tools

    ''' <summary>
    ''' Hilfsfunktionen der Lagerverwaltung.
    ''' </summary>
    Public NotInheritable Class LagerHelper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Liefert die Lagerkennung des Lagerplatzes (KHKLagerplaetze); ein unbekannter Platz liefert String.Empty.
        ''' </summary>
        Public Shared Function GetLagerkennung(ByVal mandant As Mandant, ByVal platzId As Int32) As String
            If mandant Is Nothing Then Throw New ArgumentNullException(NameOf(mandant))

            Return mandant.MainDevice.Lookup.GetString("Lagerkennung", "KHKLagerplaetze",
                                                       "Mandant = " & mandant.Id & " AND PlatzID = " & platzId,
                                                       String.Empty)
        End Function

    End Class

End Namespace
