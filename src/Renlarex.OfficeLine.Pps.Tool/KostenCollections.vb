''' <summary>
''' Kapselt spezifische Kosteninformation aus Rückmeldungen.
''' </summary>
Public Class VerschnittkostenCollection
    Inherits Dictionary(Of String, VerschnittkostenItem)
    Implements IGesamtKosten

  ''' <summary>
  ''' Sums IstGesamtpreis over all entries and ignores the keys; an empty collection gives 0.
  ''' </summary>
  Public Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
    Dim result As Decimal = 0

    For Each item As VerschnittkostenItem In Values
      result += item.IstGesamtpreis
    Next

    Return result
  End Function
End Class

''' <summary>
''' Kapselt spezifische Kosteninformation aus Rückmeldungen.
''' </summary>
Public Class WerkzeugkostenCollection
    Inherits Dictionary(Of String, WerkzeugkostenItem)
    Implements IGesamtKosten

  ''' <summary>
  ''' Same summing rule as the waste costs: each stored item counts once, and an empty collection
  ''' gives 0.
  ''' </summary>
  Public Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
    Dim result As Decimal = 0

    For Each item As WerkzeugkostenItem In Values
      result += item.IstGesamtpreis
    Next

    Return result
  End Function
End Class

''' <summary>
''' Kapselt spezifische Kosteninformation aus Rückmeldungen.
''' </summary>
Public Class SonderkostenCollection
    Inherits Dictionary(Of String, SonderKostenItem)
    Implements IGesamtKosten

  ''' <summary>
  ''' Adds up IstGesamtpreis of every stored special-cost item; 0 when empty.
  ''' </summary>
  Public Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
    Dim result As Decimal = 0

    For Each item As SonderKostenItem In Values
      result += item.IstGesamtpreis
    Next

    Return result
  End Function
End Class

''' <summary>
''' Kapselt spezifische Kosteninformation aus Rückmeldungen.
''' </summary>
Public Class StillstandskostenCollection
    Inherits Dictionary(Of String, StillstandskostenItem)
    Implements IGesamtKosten

  ''' <summary>
  ''' Downtime items have no single total, so the five totals per item are added together. Example:
  ''' 10 + 20 + 5 + 7 + 3 gives 45 for that item.
  ''' </summary>
  Public Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
    Dim result As Decimal = 0

    For Each item As StillstandskostenItem In Values
      result += item.ArbeitsplatzKostenRuestenGesamt + item.ArbeitsplatzKostenBetriebGesamt + item.LohnkostenRuestenGesamt + item.LohnkostenBetriebGesamt + item.ZusatzkostenGesamt
    Next

    Return result
  End Function
End Class
