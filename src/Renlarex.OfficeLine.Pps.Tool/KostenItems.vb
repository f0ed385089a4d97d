''' <summary>
''' Verschnittkosten einer Rückmeldung.
''' </summary>
Public Class VerschnittkostenItem
    Inherits KostenItemBase

  ''' <summary>
  ''' The value that VerschnittkostenCollection.GetGesamtkosten adds up; it is 0 until set.
  ''' </summary>
  Private _istGesamtpreis As Decimal

  Public Property IstGesamtpreis As Decimal
    Get
      Return _istGesamtpreis
    End Get
    Set(ByVal value As Decimal)
      _istGesamtpreis = value
    End Set
  End Property

  ''' <summary>
  ''' Passes resource number, BelPosID and RueckmeldungID unchanged to KostenItemBase. The price is
  ''' not a constructor argument and has to be assigned afterwards.
  ''' </summary>
  Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Integer, ByVal rueckmeldungID As Integer)
    MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
  End Sub
End Class

''' <summary>
''' Werkzeugkosten einer Rückmeldung.
''' </summary>
Public Class WerkzeugkostenItem
    Inherits KostenItemBase

  ''' <summary>
  ''' Summed by WerkzeugkostenCollection.GetGesamtkosten; 0 until assigned.
  ''' </summary>
  Private _istGesamtpreis As Decimal

  Public Property IstGesamtpreis As Decimal
    Get
      Return _istGesamtpreis
    End Get
    Set(ByVal value As Decimal)
      _istGesamtpreis = value
    End Set
  End Property

  ''' <summary>
  ''' Same identifying values as the other cost items, handed to the base constructor.
  ''' </summary>
  Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Integer, ByVal rueckmeldungID As Integer)
    MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
  End Sub
End Class

''' <summary>
''' Sonderkosten einer Rückmeldung.
''' </summary>
Public Class SonderKostenItem
    Inherits KostenItemBase

  ''' <summary>
  ''' Summed by SonderkostenCollection.GetGesamtkosten; 0 until assigned.
  ''' </summary>
  Private _istGesamtpreis As Decimal

  Public Property IstGesamtpreis As Decimal
    Get
      Return _istGesamtpreis
    End Get
    Set(ByVal value As Decimal)
      _istGesamtpreis = value
    End Set
  End Property

  ''' <summary>
  ''' Passes its three identifiers on to KostenItemBase; the price is set separately.
  ''' </summary>
  Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Integer, ByVal rueckmeldungID As Integer)
    MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
  End Sub
End Class
