Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine

Namespace Global.Renlarex.OfficeLine.Wawi.Basic

    ''' <summary>
    ''' Preispflege der Warenwirtschaft, soweit die Produktion sie braucht.
    ''' </summary>
    Public NotInheritable Class Preise

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Liefert die Preispflege des kalkulatorischen EK aus dem Artikelstamm (KHKArtikel.PreispflegeEK):
        ''' 0 = keine, 1 = aus dem letzten EK, 2 = aus dem mittleren EK. Ein unbekannter Artikel liefert 0.
        ''' </summary>
        Public Shared Function PreispflegeKalkulatorischerEKPreis(ByVal mandant As Mandant, ByVal artikelnummer As String) As Int32
            If mandant Is Nothing Then Throw New ArgumentNullException(NameOf(mandant))

            Return mandant.MainDevice.Lookup.GetInt16("PreispflegeEK", "KHKArtikel",
                                                      "Mandant = " & mandant.Id & " AND Artikelnummer = " & SqlStrings.ToSqlString(artikelnummer),
                                                      0)
        End Function

    End Class

End Namespace
