' Extends the resource base class with the fields of a position in a production document: the
' external position number, an internal ordinal, capacity count, minimum quantity, price and
' subcontractor data. The external number is kept both as prefix/number/suffix parts and as a
' display string, and the two only match after PositionExternAssemble or PositionExternDisassemble
' runs, since each of these goes through a PositionNummerierung set up for the given Mandant.
' Subcontractor currency and matchcode come from KHKKontokorrent rows with KtoArt 'K' for
' FremdfertigerKonto. The database methods read the Mandant property, so after the default
' constructor it must be set before they are called.
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared.HelpDb

''' <summary>
'''   Basisklasse für Positionen in Fertigungsbelegen. (Fertigungsaufträge, ...)
''' </summary>
Public MustInherit Class BelegPositionBase
  Inherits ArbeitsgangPositionBase

#Region "Membervariables"

  ''' <summary>
  ''' Display form of the external number. Setting it, or any of the three part fields below, does
  ''' not update the others.
  ''' </summary>
  Private _positionExternAnzeige As String = String.Empty
  Private _positionExternPraefix As String = String.Empty
  Private _positionExternSuffix As String = String.Empty
  Private _positionExtern As Integer
  Private _position As Integer
  Private _anzahlKapazitaeten As Short
  Private _arbeitsgangMindestMenge As Decimal
  Private _wkz As String = String.Empty
  Private _fremdfertigerBezeichnung As String = String.Empty
  Private _fremdfertigerKonto As String = String.Empty
  Private _fremdfertigerMatchcode As String = String.Empty
  ''' <summary>
  ''' Stays 0 until assigned; nothing in this class computes it.
  ''' </summary>
  Private _preis As Decimal = 0

#End Region

#Region "Constructor"

  ''' <summary>
  '''   Default-Konstruktor
  ''' </summary>
  Protected Sub New()
  End Sub


  ''' <summary>
  '''   Konstruktor zur Angabe des aktuellen Mandanten.
  ''' </summary>
  ''' <param name="mandant">Der aktuelle Mandant.</param>
  Protected Sub New(ByVal mandant As Mandant)
    ' The base constructor throws ArgumentNullException for Nothing, so only the default
    ' constructor can leave Mandant unset.
    MyBase.New(mandant)
  End Sub

#End Region

#Region "Properties"

  Public Property Preis As Decimal
    Get
      Return _preis
    End Get
    Set(ByVal value As Decimal)
      _preis = value
    End Set
  End Property

  Public Property FremdfertigerMatchcode As String
    Get
      Return _fremdfertigerMatchcode
    End Get
    Set(value As String)
      _fremdfertigerMatchcode = value
    End Set
  End Property

  Public Property FremdfertigerKonto As String
    Get
      Return _fremdfertigerKonto
    End Get
    Set(value As String)
      _fremdfertigerKonto = value
    End Set
  End Property

  Public Property FremdfertigerBezeichnung As String
    Get
      Return _fremdfertigerBezeichnung
    End Get
    Set(value As String)
      _fremdfertigerBezeichnung = value
    End Set
  End Property

  ''' <summary>
  ''' While a subcontractor account is set, the currency comes from the database on every read and
  ''' the stored _wkz is not consulted. VB string comparison treats Nothing like "", so a Nothing
  ''' account falls through to _wkz.
  ''' </summary>
  Public Property Wkz As String
    Get
      If FremdfertigerKonto <> [String].Empty Then
        Return GetFremdfertigerWaehrung()
      End If
      Return _wkz
    End Get
    Set(value As String)
      ' The stored value is only returned while FremdfertigerKonto is empty.
      _wkz = value
    End Set
  End Property

  ''' <summary>
  '''   Anzahl der Kapazitäten (z.B. Anzahl Arbeitsplätze in der Kapazitätsgruppe).
  ''' </summary>
  Public Property AnzahlKapazitaeten As Short
    Get
      Return _anzahlKapazitaeten
    End Get
    Set(ByVal value As Short)
      _anzahlKapazitaeten = value
    End Set
  End Property

  Public Property ArbeitsgangMindestMenge As Decimal
    Get
      Return _arbeitsgangMindestMenge
    End Get
    Set(ByVal value As Decimal)
      _arbeitsgangMindestMenge = value
    End Set
  End Property

  ''' <summary>
  '''   Die Ordnungszahl (*) der Position.
  '''   (*) Wird intern verwendet für Sortierung der Positionen innerhalb einer Position-Klasse.
  ''' </summary>
  Public Property Position As Integer
    Get
      Return _position
    End Get
    Set(ByVal value As Integer)
      _position = value
    End Set
  End Property

  ''' <summary>
  '''   Eindeutigkeit:
  ''' </summary>
  ''' <remarks>Das Property kann nur "gepackt" (im Sinne der Aufzählung PositionNummerierung.PackKennzeichen) belegt werden.</remarks>
  Public Property PositionExternAnzeige As String
    Get
      Return _positionExternAnzeige
    End Get
    Set(ByVal value As String)
      _positionExternAnzeige = value
    End Set
  End Property

  ''' <summary>
  '''   Text vor dem Zahlenteil von <see cref="PositionExternAnzeige">PositionExternAnzeige</see>.
  ''' </summary>
  Public Property PositionExternPraefix As String
    Get
      Return _positionExternPraefix
    End Get
    Set(ByVal value As String)
      _positionExternPraefix = value
    End Set
  End Property

  ''' <summary>
  '''   Text hinter dem Zahlenteil von <see cref="PositionExternAnzeige">PositionExternAnzeige</see>.
  ''' </summary>
  Public Property PositionExternSuffix As String
    Get
      Return _positionExternSuffix
    End Get
    Set(ByVal value As String)
      _positionExternSuffix = value
    End Set
  End Property

  ''' <summary>
  '''   Ein für den Anwender sicht- und editierbarer Bezugswert als Teil von <see cref="PositionExternAnzeige">
  '''                                                                             PositionExternAnzeige</see> zur
  '''   Unterscheidung von Positionen innerhalb eines Belegs.
  ''' </summary>
  Public Property PositionExtern As Int32
    Get
      Return _positionExtern
    End Get
    Set(ByVal value As Int32)
      _positionExtern = value
    End Set
  End Property

#End Region

#Region "Methods"

  ''' <summary>
  ''' Copies the three parts into a fresh PositionNummerierung, passes mitHochzaehlen on, and writes
  ''' the display string only on success. On False, PositionExternAnzeige keeps its old value.
  ''' </summary>
  Public Function PositionExternAssemble(ByVal mandant As Mandant, ByVal mitHochzaehlen As Boolean) As Boolean
    Dim nummerierung As New PositionNummerierung
    nummerierung.Init(mandant)

    nummerierung.PositionExternPraefix = PositionExternPraefix
    nummerierung.PositionExtern = PositionExtern
    nummerierung.PositionExternSuffix = PositionExternSuffix

    If nummerierung.PositionExternAssemble(mitHochzaehlen) Then
      PositionExternAnzeige = nummerierung.PositionExternAnzeige

      Return True
    End If

    Return False
  End Function

  ''' <summary>
  ''' Parses PositionExternAnzeige into its parts. If parsing fails, neither the parts nor the
  ''' display string change.
  ''' </summary>
  Public Function PositionExternDisassemble(ByVal mandant As Mandant) As Boolean
    Dim nummerierung As New PositionNummerierung
    nummerierung.Init(mandant)

    nummerierung.PositionExternAnzeige = PositionExternAnzeige

    If nummerierung.PositionExternDisassemble() Then
      PositionExternPraefix = nummerierung.PositionExternPraefix
      PositionExtern = nummerierung.PositionExtern
      PositionExternSuffix = nummerierung.PositionExternSuffix

      ' Rebuilds the display string from the parsed parts without counting up, so it comes back in
      ' assembled form; the result reports that reassembly.
      Return PositionExternAssemble(mandant, False)
    End If

    Return False
  End Function

  ''' <summary>
  ''' Reads only the first matching creditor row. If none matches, Wkz and FremdfertigerMatchcode
  ''' keep their previous values. The account is quoted through ToSqlString and Mandant.Id is
  ''' concatenated, so Mandant must not be Nothing.
  ''' </summary>
  Public Sub SetFremdfertigerProperty()
    Dim command As String = "SELECT WKZ, Matchcode FROM KHKKontokorrent WITH(ReadUncommitted) " +
                            "WHERE Mandant = " & Mandant.Id & " AND " &
                            "Kto = " & Core.Tools.SqlStrings.ToSqlString(FremdfertigerKonto) & " AND " &
                            "KtoArt = 'K'"

    Using reader As Data.IGenericReader = Mandant.MainDevice.GenericConnection.ExecuteReader(command)
      If reader.Read Then
        ' Goes through the Wkz setter, so the value lands in _wkz; the getter still prefers the
        ' live lookup while the account is set.
        Wkz = reader.GetString("wkz")
        FremdfertigerMatchcode = reader.GetString("Matchcode")
      End If
    End Using

  End Sub

  ''' <summary>
  ''' A single-value lookup on the same table and filter as SetFremdfertigerProperty. It returns
  ''' String.Empty when no creditor row matches.
  ''' </summary>
  Private Function GetFremdfertigerWaehrung() As String
    Dim result As String = Mandant.MainDevice.Lookup.GetString("WKZ",
                                                               "KHKKontokorrent",
                                                               "Mandant = " & Mandant.Id & " AND " &
                                                               "Kto = " & Core.Tools.SqlStrings.ToSqlString(FremdfertigerKonto) & " AND " &
                                                               "KtoArt = 'K'",
                                                               String.Empty)

    Return result
  End Function

#End Region


End Class
