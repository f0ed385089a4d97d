''' <summary>
''' Zwischenspeicher gelesener Artikel, Schlüssel "Artikelnummer#*#AuspraegungID" (siehe Fertigungsauftragkosten.GetArtikel).
''' </summary>
Public Class ArtikelCollection
    Inherits Dictionary(Of String, Artikel)
End Class
