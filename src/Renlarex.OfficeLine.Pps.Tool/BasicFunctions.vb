Imports Renlarex.Core.MultiUser
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Wawi.Basic

''' <summary>
''' Holds only shared members; the private constructor prevents instances.
''' </summary>
Public NotInheritable Class BasicFunctions

#Region "Constructor"

  Private Sub New()

  End Sub

#End Region ' Constructor

  ''' <summary>
  ''' These values are stored in KHKPpsSysStatus.ValueType.
  ''' </summary>
  Private Enum StatusUpdateTypen
    StringTyp = 1
    DateTyp = 2
    IntegerTyp = 3
  End Enum


#Region "Public Methods"

  Public Shared Function CBool2(ByVal value As String) As Boolean
    If IsNumeric(value) Then
      Return ConversionHelper.ToBoolean(value)
    Else
      ' Text is compared case-insensitively in the current culture. Only the resource text for
      ' "no" and the empty string map to False. Any other text, such as "FALSE", raises
      ' ArgumentOutOfRangeException.
      Select Case value.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
        Case "TRUE", "WAHR"
          Return True
        Case My.Resources.Ja.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
          Return True
        Case My.Resources.Nein.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
          Return False
        Case String.Empty
          Return False
        Case Else
          Throw New ArgumentOutOfRangeException("value")
      End Select
    End If
  End Function

  '**************************************************************************************************
  ' Funktion :    CopyTable()
  ' Funktion um eine Tabelle zu kopieren
  '
  ' Parameter:    strClause   - (in)      Einschränkung des kopierten Datensatzumfangs (Kann Leer, also String.Empty sein)
  '               strTable    - (in)      Name der Tabelle die kopiert werden soll
  '               CopyDef     - (in)      Collection der Kopierdefs
  '               oMandant    - (in)      Mandantenklasse
  '               strTableDest- (in)      Name der Zieltabelle (optional)
  '
  ' Rückgabewert: True/False
  '
  ' Hinweise:     Achtung! Es wird nicht geprüft, ob die Tabelle, die kopiert werden soll, existiert
  '               Die Zieltabelle muss existieren, ansonsten wird der Kopiervorgang mit einem nicht behebbaren
  '               Fehler abbrechen!
  '**************************************************************************************************
  Public Shared Function CopyTable(clause As String,
                                   table As String,
                                   copyDef As CopyDefinitionenCollection,
                                   mandant As OfficeLine.Engine.Mandant,
                                   tableDest As String) As Boolean

    Dim copyItem = New Data.DataTableCopyItem(table, tableDest, clause)

    Dim oCopyDef As CopyDef
    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If
    Dim copy = New DataTableCopy(mandant.MainDevice)
    If copyDef Is Nothing Then
      Throw New ArgumentNullException(NameOf(copyDef))
    End If

    For Each oCopyDef In copyDef
      copyItem.AddFixedValue(oCopyDef.FieldName, oCopyDef.FieldValue)
    Next

    copy.Execute(copyItem, DataTableCopyOptions.KeepAutoIncrement, New DataValueFormatterNotNull(DataValueFormattingOptions.InvalidDateToNull))

    ' The function always returns True; a failed copy surfaces as an exception.
    Return True
  End Function

  '**************************************************************************************************
  ' Funktion :   UmrechnungsfaktorKonvertieren
  ' Konvertiert den Umrechnungsfaktor
  '
  ' Parameter:
  '
  ' Rückgabewert Umrechnungsfaktor
  '
  ' Hinweise:     Umrechnungsfaktor = 0 wird zu 1
  '**************************************************************************************************
  Public Shared Function UmrechnungsfaktorKonvertieren(ByVal umrechnungsFaktor As Decimal) As Decimal
    ' Zero becomes 1 so the result can be used as a divisor. Negative values pass through
    ' unchanged.
    If umrechnungsFaktor = 0 Then
      Return 1
    Else
      Return umrechnungsFaktor
    End If
  End Function

  Public Shared Function GetLagerwert(ByVal mandant As Mandant, ByVal preisBasis As Konstanten.PreisBasis) As Decimal
    Dim sql As String
    Dim sqlEk As String = String.Empty
    Dim lagerwert As Decimal = 0.0

    sql = "SELECT SUM(KHKLagerplatzbestaende.Bestand) AS LagerBestand, KHKArtikel.UmrechnungsfaktorLME, "
    Select Case preisBasis
      Case Konstanten.PreisBasis.MittlererEK
        sqlEk = "KHKArtikelVarianten.MittlererEK"
      Case Konstanten.PreisBasis.KalkulatorischerEK
        sqlEk = "KHKArtikelVarianten.KalkulatorischerEK"
      Case Konstanten.PreisBasis.LetzterEK
        sqlEk = "KHKArtikelVarianten.letzterEK"
    End Select
    ' Inner joins leave out articles without a valuation rate or variant. Grouping by article and
    ' variant gives one summed stock per variant.
    sql = sql & sqlEk & " as Basispreis, KHKBewertungssaetze.Prozentsatz " &
          "FROM KHKArtikel " &
          " INNER JOIN KHKBewertungssaetze ON KHKArtikel.Mandant = KHKBewertungssaetze.Mandant AND KHKArtikel.Bewertungssatz = KHKBewertungssaetze.Kennung" &
          " INNER JOIN KHKArtikelVarianten ON KHKArtikelVarianten.Artikelnummer = KHKArtikel.Artikelnummer AND KHKArtikelVarianten.Mandant = KHKArtikel.Mandant" &
          " INNER JOIN KHKLagerplatzbestaende ON KHKArtikelVarianten.Artikelnummer = KHKLagerplatzbestaende.Artikelnummer AND KHKArtikelVarianten.AuspraegungID = KHKLagerplatzbestaende.AuspraegungID AND KHKArtikelVarianten.Mandant = KHKLagerplatzbestaende.Mandant " &
          "WHERE(KHKArtikel.Mandant = " & mandant.Id & " And Bestand > 0) " &
          "GROUP BY KHKArtikel.Artikelnummer, KHKArtikelVarianten.AuspraegungID, KHKBewertungssaetze.Prozentsatz, KHKArtikel.UmrechnungsfaktorLME, " & sqlEk

    Using reader = mandant.MainDevice.GenericConnection.ExecuteReader(sql)
      While reader.Read()
        ' For example, stock 10, factor 1, price 4.00 and rate 80 give 10 × 1 × 4.00 × 80 / 100 =
        ' 32.00. Only positive stock counts.
        lagerwert = lagerwert + (reader.GetDecimal("Lagerbestand") * reader.GetDecimal("UmrechnungsfaktorLME") * reader.GetDecimal("BasisPreis") * reader.GetDecimal("Prozentsatz") / 100)
      End While
    End Using

    Return lagerwert

  End Function

  '**************************************************************************************************
  ' Funktion :   Sollmenge
  ' berechnet die Sollmenge
  '
  ' Parameter:    decimal Menge, decimal Menge Kopf, decimal Umrechnungsfaktor, boolean istEinmalmenge
  '
  ' Rückgabewert decimal Sollmenge
  '**************************************************************************************************
  Public Shared Function Sollmenge(ByVal menge As Decimal, ByVal mengeKopf As Decimal, ByVal umrechnungsFaktor As Decimal, ByVal istEinmalmenge As Boolean) As Decimal
    If istEinmalmenge Then
      Return menge
    Else
      ' For example, menge 2, mengeKopf 50 and factor 10 give 10. With factor 0, which is treated
      ' as 1, the result is 100. A one-off quantity ignores mengeKopf.
      Return menge * mengeKopf / UmrechnungsfaktorKonvertieren(umrechnungsFaktor)
    End If

  End Function


  Public Shared Function RessourceEinzelPreis(
      ByVal mandant As Mandant,
      ByVal ressourceTyp As Int16,
      ByVal ressourceNummer As String,
      Optional stundensatzArt As Int16 = 0,
      Optional auspraegungId As Int32 = 0) _
    As Decimal

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    ' Resource types other than 1, 2 and 7 fall through and return 0. Type 7 is priced like type
    ' 2.
    Select Case ressourceTyp
      Case 1 ' Arbeitplatz
        Return Stundensatz(mandant, ressourceNummer, stundensatzArt)
      Case 2 ' Artikel
        Return ArtikelPreis(mandant, ressourceNummer, auspraegungId)
      Case 7 ' Artikel (NEU) 'Information der Artikelpreis wird auch für Fremdarbeit übernommen.
        Return ArtikelPreis(mandant, ressourceNummer, auspraegungId)
    End Select

  End Function

  Public Shared Function RessourceGesamtPreis(ByVal menge As Decimal, ByVal einzelpreis As Decimal) As Decimal
    ' If either value fails the check, the function returns Decimal's default of 0.
    If Not Info.IsNullOrEmpty(menge) And Not Info.IsNullOrEmpty(einzelpreis) Then
      Return menge * einzelpreis
    End If
  End Function

  Public Shared Function WerkzeugPreis(ByVal mandant As Mandant,
                                       ByVal werkzeugnummer As String,
                                       ByVal menge As Decimal,
                                       ByRef gesamtpreis As Decimal,
                                       ByRef stueckAbhaengig As Boolean) As Decimal
    Dim sql As String = String.Empty

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    sql = "SELECT KalkulatorischeKosten, IstKalkKostenProStueck FROM KHKPpsWerkzeuge WITH(Readuncommitted) WHERE Mandant = @Mandant AND Werkzeugnummer = @Werkzeugnummer"
    Dim commando As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
    commando.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
    commando.AppendInParameter("Werkzeugnummer", GetType(String), werkzeugnummer)

    Using reader = commando.ExecuteReader()
      Do While reader.Read()
        ' When the per-piece flag is set, gesamtpreis is menge times the cost, e.g. 20 × 3.00 =
        ' 60.00, and stueckAbhaengig is True; otherwise it is the cost itself and False.
        If reader.GetDBBoolean("IstKalkKostenProStueck") Then
          gesamtpreis = menge * reader.GetDecimal("KalkulatorischeKosten")
          stueckAbhaengig = True
        Else
          gesamtpreis = reader.GetDecimal("KalkulatorischeKosten")
          stueckAbhaengig = False
        End If
        ' The return value is the stored cost. If no tool is found, it returns 0 and leaves both
        ' ByRef arguments unchanged.
        WerkzeugPreis = reader.GetDecimal("KalkulatorischeKosten")
      Loop
    End Using
  End Function

  '**************************************************************************************************
  ' Funktion :    RoundFix
  ' Ursprüngliche Funktion aus KHKMath.Decimal.RoundFix, aber angepasst auf Decimals
  ' Folgenden Bug behoben: z.B. ein Wert von 543.45 auf 0 Nachkommastellen gerundet, ergab 543 anstatt 544
  '
  ' Parameter:    Einzelzeit, wenn oEigenschaft.ZeitenMachineZeitRundung > 0
  '
  ' Rückgabewert Decimal
  '**************************************************************************************************
  Public Shared Function RoundFix(ByVal decimalValue As Decimal, ByVal decimals As Int16, ByVal rundungsart As Int16) As Decimal
    Dim erg As Decimal

    ' An ArithmeticException is caught and the value reached so far in erg is returned.
    Try
      If decimalValue = 0 Then
        Return 0
      End If

      erg = decimalValue
      ' For example, 12.3456 with 2 decimals becomes 1234.56. Rounding mode 1 takes the ceiling,
      ' giving 12.35; any other mode takes the floor, giving 12.34. 543.45 with 0 decimals and
      ' mode 1 gives 544. Ceiling moves negatives toward zero, so -1.234 gives -1.23.
      erg = erg * Convert.ToDecimal(10 ^ decimals)

      If rundungsart = 1 Then
        erg = Decimal.Ceiling(erg)
      Else
        erg = Decimal.Floor(erg)
      End If

      erg = erg / Convert.ToDecimal(10 ^ decimals)
    Catch ex As ArithmeticException
    End Try

    Return erg
  End Function

  ''' <summary>
  ''' Findet für gegebenen Beleg die meisten Einstandspreise und ruft die überladene Methode
  ''' GetEinstandspreis(...) auf
  ''' </summary>
  ''' <param name="mandant">Mandant</param>
  ''' <param name="belegHandle">Beleghandle</param>
  ''' <returns>Einstandspreis</returns>
  Public Shared Function GetEinstandspreis(ByVal mandant As Mandant,
                                           ByVal belegHandle As Int32) As Decimal

    ' Both settings are read before delegating, so the short overload always uses the all-users
    ' properties.
    Dim zuschlagsArt As Int16 = ConversionHelper.ToInt16(mandant.PropertyManager.PropertiesAllUsers.PpsFaGemeinkostenZuschlagsArt)
    Dim sql As String = String.Empty

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    sql = "SELECT Artikelnummer, AuspraegungID, IstMenge, IstBeendet" &
          " FROM KHKPpsFaBelege WITH(READUNCOMMITTED)" &
          " WHERE Mandant = " & mandant.Id &
          " AND BelID = " & belegHandle

    Dim artikelnummer As String
    Dim auspraegungID As Int32
    Dim faBeendet As Boolean

    Using reader As IGenericReader = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql).ExecuteReader()
      ' If the production order does not exist, 0 is returned and no prices are touched.
      If reader.Read() Then
        artikelnummer = reader.GetString("Artikelnummer")
        auspraegungID = reader.GetInt32("AuspraegungID")
        reader.GetDecimal("IstMenge")
        faBeendet = reader.GetDBBoolean("istBeendet")
      Else
        Return 0.0
      End If
    End Using

    Dim teilfertigmeldung As Int16 = ConversionHelper.ToInt16(mandant.PropertyManager.PropertiesAllUsers.PpsTeilfertigmeldungKostenberechnungsArt)
    ' This overload always updates prices (mitPreisUpdate True).
    Return GetEinstandspreis(mandant, belegHandle, artikelnummer, auspraegungID, zuschlagsArt, teilfertigmeldung, faBeendet, True)

  End Function

  ''' <summary>
  ''' Ermittelt einstandpreis 
  '''
  ''' </summary>
  ''' <param name="mandant">Mandant Object</param>
  ''' <param name="belegHandle">Beleghandle des Fertigungsauftrages</param>
  ''' <param name="artikelnummer">Artikelnummer</param>
  ''' <param name="auspraegungID">Auspraegung/Variante</param>
  ''' <param name="zuschlagsart">Zuschlagsart, siehe ToolsConsts.Zuschlagsart_...</param>
  ''' <param name="teilfertigmeldung">Verwendeter Wert für teilfertige Meldung siehe ProgrammOptionen oder Meldemaske</param>
  ''' <param name="istFaBeendet">Flagge ob ein Fa. beendet ist. Bei Teilfertigmeldung = Beendete FA wird dies ausgewertet. </param>
  ''' <param name="mitPreisUpdate">When true, then Einkaufspreis wird aktualisiert. False bei Nachberechnung</param>
  ''' <returns>Einstandspreis</returns>  
  <Obsolete("Version erfordert AuspraegungID, Verwende doch bitte GetEinstandspreis(oMandant , belegHandle As Integer) ")>
  Public Shared Function GetEinstandspreis(ByVal mandant As Mandant,
                                           ByVal belegHandle As Int32,
                                           ByVal artikelnummer As String,
                                           ByVal auspraegungID As Int32,
                                           ByVal zuschlagsart As Int16,
                                           ByVal teilfertigmeldung As Int16,
                                           ByVal istFaBeendet As Boolean,
                                           ByVal mitPreisUpdate As Boolean) _
    As Decimal

    Dim artikel As Artikel
    Dim einstandspreis As Decimal
    Dim letzterEinstandspreis As Decimal
    Dim mengeGut As Decimal

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    ' Menge Gut ermitteln
    mengeGut = mandant.MainDevice.Lookup.Sum("KHKPpsRueckmeldungenLager.Menge", "KHKPpsRueckmeldungenLager WITH(ReadUncommitted) INNER JOIN KHKPpsRueckmeldungen WITH(ReadUncommitted) ON KHKPpsRueckmeldungenLager.Mandant=KHKPpsRueckmeldungen.Mandant AND KHKPpsRueckmeldungenLager.RueckmeldungID=KHKPpsRueckmeldungen.RueckmeldungID", "KHKPpsRueckmeldungenLager.Mandant = " & mandant.Id & " AND KHKPpsRueckmeldungen.BelID = " & belegHandle & " AND KHKPpsRueckmeldungen.Typ = 6 AND KHKPpsRueckmeldungenLager.LagerbuchungID <>0")
    ' für lagerfreie Artikel
    If mandant.MainDevice.Lookup.GetInt16("Lagerfuehrung", "KHKArtikel", "Artikelnummer=" & SqlStrings.ToSqlString(artikelnummer) & " AND Mandant=" & mandant.Id, 0) = 0 Then
      ' Articles without stock keeping have no stock booking, so the good quantity comes from the
      ' confirmations themselves. A missing article record also takes this path, because the
      ' lookup defaults to 0.
      mengeGut = mandant.MainDevice.Lookup.Sum("KHKPpsRueckmeldungen.MengeGut", "KHKPpsRueckmeldungen WITH(ReadUncommitted)", "KHKPpsRueckmeldungen.Mandant = " & mandant.Id & " AND KHKPpsRueckmeldungen.BelID = " & belegHandle & " AND KHKPpsRueckmeldungen.Typ = 6")
    End If

    ' Mode 2 is treated as mode 1 once the production order is finished.
    If teilfertigmeldung = 2 Then
      If istFaBeendet Then teilfertigmeldung = 1
    End If

    Dim preisBasis As Konstanten.PreisBasis
    ' Values outside 1 to 4 leave preisBasis at the enum's default.
    Select Case teilfertigmeldung
      Case 1
        preisBasis = Konstanten.PreisBasis.MittlererEK
      Case 2
        preisBasis = Konstanten.PreisBasis.MittlererEK
      Case 3
        preisBasis = Konstanten.PreisBasis.KalkulatorischerEK
      Case 4
        preisBasis = Konstanten.PreisBasis.LetzterEK
    End Select

    If mandant.PropertyManager.PropertiesAllUsers.PpsMekBerechnung <> 0 Then
      ' MEK-Berechnung eingeschaltet
      artikel = New Artikel(mandant, artikelnummer, auspraegungID, preisBasis)
      artikel.ArtikeldatenRead()

      Select Case teilfertigmeldung
        Case 1
          ' Nur fertige Menge
          Dim fa As New Fertigungsauftragkosten(mandant, belegHandle, artikelnummer, mengeGut, zuschlagsart, auspraegungID)
          fa.Artikel = artikel
          fa.BewertungBasis = preisBasis
          fa.Calculate()
          ' With no good quantity the total cost is returned undivided, which avoids a division by
          ' zero.
          If (mengeGut > 0) Then
            einstandspreis = fa.Gesamtkosten / mengeGut
          Else
            einstandspreis = fa.Gesamtkosten
          End If
        Case Else
          ' In the other modes the order's own costs are not evaluated; the article's base price
          ' is used.
          einstandspreis = artikel.BasisPreis
      End Select
    Else
      ' Normale Einstandspreisberechnung
      artikel = Nothing
      Select Case mandant.PropertyManager.PropertiesAllUsers.PpsEinstandspreisBasisAlternativ
        Case Konstanten.PreisBasis.MittlererEK
          ' Produktion und Einkauf rechnen mit dem MittlerenEK
          artikel = New Artikel(mandant, artikelnummer, auspraegungID, Konstanten.PreisBasis.MittlererEK)
        Case Konstanten.PreisBasis.KalkulatorischerEK
          artikel = New Artikel(mandant, artikelnummer, auspraegungID, Konstanten.PreisBasis.KalkulatorischerEK)
        Case Konstanten.PreisBasis.LetzterEK
          artikel = New Artikel(mandant, artikelnummer, auspraegungID, Konstanten.PreisBasis.LetzterEK)
      End Select
      artikel.ArtikeldatenRead()
      einstandspreis = artikel.BasisPreis
    End If

    If mitPreisUpdate Then
      ' Prices are only updated when good quantity has been reported; otherwise only the price is
      ' returned.
      If mengeGut > 0 Then
        ' Falls gemeldete Menge nicht dem fertigen Teil entspricht, erst Umrechnen
        ' Damit wirk der EK auch immer auf die Hauptmengeneinheit
        ArtikelEinkaufspreiseUpdate(mandant, artikelnummer, auspraegungID, einstandspreis / artikel.UmrechnungsfaktorLME)
        ' Despite its name, this variable holds mengeGut converted with the article factor and
        ' base decimals. It is passed on as the base quantity.
        letzterEinstandspreis = Renlarex.OfficeLine.Shared.ArtikelMengen.Transform(mengeGut, artikel.UmrechnungsfaktorLME, True, artikel.DezimalstellenBasis, 0)
        ' MittlererEKBerechnen expects a total value, not a unit price, so the price is multiplied
        ' by mengeGut. For example, 2.50 × 40 = 100.00.
        MittlererEKBerechnen(mandant, belegHandle, artikelnummer, auspraegungID, einstandspreis * mengeGut, mengeGut, letzterEinstandspreis)
        ArtikelEinkaufspreiseUpdate(mandant, artikelnummer, auspraegungID, einstandspreis / artikel.UmrechnungsfaktorLME)
      End If
    End If

    Return einstandspreis
  End Function

  ''' <summary>
  ''' Bestimmten von Einstandspreis eines gegebenen Fertigungsauftrages und aktualisiert 
  ''' EK-Preis der bezogenen Artikelvariante.
  ''' </summary>
  ''' <param name="mandant">Mandant-Objekt</param>
  ''' <param name="belegIdFertigungsAuftrag">Beleghandle des Fertigungsauftrages/Nachberechnungsbelegen</param>
  ''' <returns>boolean Ergebnis</returns>
  Public Shared Function EinstandspreisBerechnen(ByVal mandant As Mandant, ByVal belegIdFertigungsAuftrag As Int32) As Boolean


    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    ' The return value is always True; the computed price is not used here.
    GetEinstandspreis(mandant, belegIdFertigungsAuftrag)

    Return True


  End Function


#End Region ' Public Methods

#Region "Status"

  ''' <summary>
  ''' Aktualisiert den Status anhand token und property mit einem Textwert.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Public Shared Sub StatusUpdate(ByVal mandant As Mandant,
                                 ByVal token As String,
                                 ByVal prperty As String,
                                 ByVal mandantId As Int16,
                                 ByVal textWert As String)
    StatusUpdateExec(mandant, token, prperty, mandantId, StatusUpdateTypen.StringTyp, textWert, 0, Date.MinValue)
  End Sub


  ''' <summary>
  ''' Aktualisiert den Status anhand token und property mit einem Datum.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Public Shared Sub StatusUpdate(ByVal mandant As Mandant,
                                 ByVal token As String,
                                 ByVal prperty As String,
                                 ByVal mandantId As Int16,
                                 ByVal valueDateTime As Date)
    StatusUpdateExec(mandant, token, prperty, mandantId, StatusUpdateTypen.DateTyp, Nothing, 0, valueDateTime)
  End Sub

  ''' <summary>
  ''' Aktualisiert den Status anhand token und property mit einem numerischen Int32-Wert.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Public Shared Sub StatusUpdate(ByVal mandant As Mandant,
                                 ByVal token As String,
                                 ByVal prperty As String,
                                 ByVal mandantId As Int16,
                                 ByVal numerischerWert As Int32)
    StatusUpdateExec(mandant, token, prperty, mandantId, StatusUpdateTypen.IntegerTyp, Nothing, numerischerWert, Date.MinValue)
  End Sub

  ''' <summary>
  ''' Ermittelt den aktuell gespeicherten Ressourcetyp anhand token und property. Es wird ein String zurückgeliefert.
  ''' Wurde nichts gefunden, so wird String.Empty zurückgeliefert
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Public Shared Function StatusGetString(ByVal mandant As Mandant,
                                         ByVal token As String,
                                         ByVal prperty As String,
                                         ByVal mandantId As Int16) _
    As String
    Dim wert As Object = StatusGet(mandant, token, prperty, mandantId)
    ' No row gives String.Empty rather than Nothing.
    If wert Is Nothing Then
      StatusGetString = String.Empty
    Else
      StatusGetString = ConversionHelper.ToString(wert)
    End If
  End Function

  ''' <summary>
  ''' Liefert DateTime.MinValue zuzüglich eines Ticks zurück.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
    Public Shared Function StatusGetDate(ByVal mandant As Mandant, ByVal token As String, ByVal prperty As String, ByVal mandantId As Int16) As Date
    StatusGetDate = DateTime.MinValue.Add(New TimeSpan(1))
  End Function

  ''' <summary>
  ''' Ermittelt den aktuell gespeicherten Ressourcetyp anhand token und property. Es wird ein numerischer int-Wert zurückgeliefert.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Public Shared Function StatusGetNumerisch(ByVal mandant As Mandant,
                                            ByVal token As String,
                                            ByVal prperty As String,
                                            ByVal mandantId As Int16) _
    As Int32
    Dim wert As Object = StatusGet(mandant, token, prperty, mandantId)
    ' No row gives 0, the same result as a stored 0.
    If wert Is Nothing Then
      StatusGetNumerisch = 0
    Else
      StatusGetNumerisch = ConversionHelper.ToInt32(wert)
    End If
  End Function

  ''' <summary>
  ''' Ermittelt den aktuell gespeicherten Ressourcetyp anhand token und property. Es wird ein ValueType-konformer Wert zurückgeliefert.
  ''' Es ist dann über MathCompare = ValueType.GetType (Date, Int32, String) erkennbar, was für ein Eintrag zurückgeliefert wurde.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  Private Shared Function StatusGet(ByVal mandant As Mandant,
                                    ByVal token As String,
                                    ByVal prperty As String,
                                    ByVal mandantId As Int16) _
    As Object
    If prperty Is Nothing OrElse prperty = String.Empty Then
      prperty = "*"
    End If
    Dim sql As String = "SELECT ValueType, ValueText, ValueDateTime, ValueInt" _
      & " FROM KHKPpsSysStatus WITH(READUNCOMMITTED)" _
      & " WHERE Token=" & SqlStrings.ToSqlString(token) _
      & " AND Property=" & SqlStrings.ToSqlString(prperty) _
      & " AND Mandant=" & mandantId
    Using reader As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sql)
      If reader.Read() Then
        ' Any ValueType other than 1 or 2 is read from ValueInt.
        Select Case reader.GetInt16("ValueType")
          Case StatusUpdateTypen.StringTyp
            StatusGet = reader.GetString("ValueText")
          Case StatusUpdateTypen.DateTyp
            StatusGet = reader.GetDateTime("ValueDateTime")
          Case Else
            StatusGet = reader.GetInt32("ValueInt")
        End Select
      Else
        Return Nothing
      End If
    End Using
  End Function

  ''' <summary>
  ''' Aktualisiert den Status anhand token und property.
  ''' Auf Grund zeitgleicher Kommunikation mit anderen Prozessen wird das Setzen bis zu 5x versucht, bis es geklappt hat.
  ''' </summary>
  ''' <param name="mandant">Mandant-objekt</param>
  ''' <param name="token">Token Key</param>
  ''' <param name="prperty">Property Name, mögliches Zeichen '*' (Wildcard, Suchformat); If Null oder String.Empty = '*'</param>
  ''' <param name="mandantId">Mandant Id</param>
  ''' <param name="valueType">Einer der Werte StatusUpdateTypen.StringTyp, .DateTyp, .IntegerTyp</param>
  ''' <param name="valueString">Falls valueType.StringTyp bestimmt diesen Wert</param>
  ''' <param name="valueInteger">Falls valueType.IntegerTyp bestimmt diesen Wert</param>
  ''' <param name="valueDateTime">Falls valueType.DateTyp  bestimmt diesen Wert</param>
  Private Shared Sub StatusUpdateExec(ByVal mandant As Mandant,
                                      ByVal token As String,
                                      ByVal prperty As String,
                                      ByVal mandantId As Int16,
                                      ByVal valueType As StatusUpdateTypen,
                                      ByVal valueString As String,
                                      ByVal valueInteger As Int32,
                                      ByVal valueDateTime As Date)
    ' Empty property is normalised to '*' the same way as in StatusGet, so reads and writes
    ' address the same row.
    If prperty Is Nothing OrElse prperty = String.Empty Then
      prperty = "*"
    End If
    ' The statement inserts or updates in one batch. Property is compared with '=', so '*' only
    ' matches rows stored with '*' and does not act as a wildcard.
    Dim sql As String = "IF EXISTS(SELECT Token FROM KHKPpsSysStatus" _
      & "   WHERE Token=" & SqlStrings.ToSqlString(token) _
      & "   AND Property=" & SqlStrings.ToSqlString(prperty) _
      & "   AND Mandant=" & mandantId _
      & "   )" _
      & " BEGIN" _
      & " UPDATE KHKPpsSysStatus SET $Fieldname$=$Fieldvalue$ , ValueType=$Valuetype$" _
      & " WHERE Token=" & SqlStrings.ToSqlString(token) & " AND Property=" & SqlStrings.ToSqlString(prperty) & " AND Mandant=" & mandantId _
      & " END" _
      & " ELSE" _
      & " BEGIN" _
      & " INSERT INTO KHKPpsSysStatus (Token, Property, Mandant, ValueType, $Fieldname$)" _
      & " VALUES (" _
      & SqlStrings.ToSqlString(token) _
      & " , " & SqlStrings.ToSqlString(prperty) _
      & " , " & mandantId _
      & " , " _
      & "$Valuetype$" _
      & " , " _
      & "$Fieldvalue$" _
      & ")" _
      & " END"

    ' The ValueType codes 1, 2 and 3 written here must stay equal to StatusUpdateTypen, because
    ' StatusGet decodes the row by them.
    Select Case valueType
      Case StatusUpdateTypen.StringTyp
        sql = sql.Replace("$Valuetype$", "1")
        sql = sql.Replace("$Fieldname$", "ValueText")
        sql = sql.Replace("$Fieldvalue$", SqlStrings.ToSqlString(valueString))
      Case StatusUpdateTypen.DateTyp
        sql = sql.Replace("$Valuetype$", "2")
        sql = sql.Replace("$Fieldname$", "ValueDateTime")
        sql = sql.Replace("$Fieldvalue$", DateTimeHelper.DateToAdo(valueDateTime, True))
      Case StatusUpdateTypen.IntegerTyp
        sql = sql.Replace("$Valuetype$", "3")
        sql = sql.Replace("$Fieldname$", "ValueInt")
        ' For non-negative values Str adds a leading space, which SQL ignores.
        sql = sql.Replace("$Fieldvalue$", Str(valueInteger))
    End Select

    ' Es kann bei gleichzeitiger Auslastung zu Fehlern kommen. Dann erneut versuchen nach kurzer Pause
    For viSchleifenzaehler As Int32 = 1 To 5
      ' The loop makes at most 5 attempts, sleeping 500 ms after each failure, so a busy table
      ' costs up to about 2.5 s. After the fifth failure no error is raised and the status stays
      ' unchanged.
      If mandant.MainDevice.GenericConnection.TryExecuteNonQuery(sql).State.IsSucceeded Then Exit For
      Threading.Thread.Sleep(500)
    Next
  End Sub

#End Region ' Status

#Region "Private Methods"

  Private Shared Sub ArtikelEinkaufspreiseUpdate(ByVal mandant As Mandant,
                                                 ByVal artikelnummer As String,
                                                 ByVal auspraegungId As Int32,
                                                 ByVal letzterEK As Decimal)
    Dim sql As String = String.Empty
    Dim bewertungsBasis As Int32

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    sql = "SELECT TOP 1 LB.MengeBasis, LB.Einstandspreis" &
          " FROM KHKLagerplatzbuchungen AS LB " &
          " INNER JOIN KHKLagerbewegungsarten AS ARTEN ON LB.Bewegungsart=ARTEN.Bewegungsart" &
          " WHERE LB.Mandant = " & mandant.Id &
          " AND LB.Artikelnummer= " & SqlStrings.ToSqlString(artikelnummer) &
          " AND LB.AuspraegungID= " & auspraegungId &
          " AND ARTEN.Bestandswirkung=1" &
          " AND LB.Intern=0" &
          " ORDER BY LB.Bewegungsdatum DESC, LB.BuchungsID DESC"

    Using readerLaufendeNr As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sql, GenericReaderBehaviour.SingleRecord)
      If readerLaufendeNr.Read() Then
        ' Einstandspreis darf nicht überschreiben werden, wenn es keine Lagerbewegung gibt
        If readerLaufendeNr.GetDecimal("MengeBasis") > 0 Then
          ' The unit price of the latest stock-increasing, non-internal booking replaces the
          ' passed value. For example, 120.00 / 40 = 3.00. With no such booking, or MengeBasis 0,
          ' the passed letzterEK is kept.
          letzterEK = (readerLaufendeNr.GetDecimal("Einstandspreis") / readerLaufendeNr.GetDecimal("MengeBasis"))
        End If
      End If
    End Using

    bewertungsBasis = Preise.PreispflegeKalkulatorischerEKPreis(mandant, artikelnummer)
    ' With value 2, KalkulatorischerEK takes the variant's current MittlererEK. With value 1, it
    ' takes letzterEK. With any other value only LetzterEK changes. The statement updates every
    ' variant row matching article and AuspraegungID.
    If bewertungsBasis = 2 Then
      ' Str formats with a period as decimal separator whatever the current culture, so the number
      ' stays valid inside the SQL text.
      sql = "UPDATE KHKArtikelVarianten SET KalkulatorischerEK = MittlererEK" &
      " , LetzterEK= " & Str(letzterEK)
    Else
      sql = "UPDATE KHKArtikelVarianten SET LetzterEK= " & Str(letzterEK)
      If bewertungsBasis = 1 Then
        sql = sql & ", KalkulatorischerEK= " & Str(letzterEK)
      End If
    End If

    sql = sql & " WHERE Mandant= @Mandant" &
        " AND Artikelnummer= @Artikelnummer" &
        " AND AuspraegungID= @Auspraegung "

    Dim command As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
    command.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
    command.AppendInParameter("Artikelnummer", GetType(String), artikelnummer)
    command.AppendInParameter("Auspraegung", GetType(Int32), auspraegungId)
    command.ExecuteNonQuery()

  End Sub

  Private Shared Sub MittlererEKBerechnen(ByVal mandant As Mandant, ByVal belegIdFertigungsauftrag As Int32, ByVal artikelNummer As String, ByVal auspraegungId As Int32, ByVal einstandspreis As Decimal, ByVal mengeGut As Decimal, ByVal mengeGutBasis As Decimal)
    Dim sql As String = String.Empty
    Dim datum As New Date()

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    sql = "SELECT Rm.RueckmeldungID, RM.DatumZeitStart, RmL.Menge, RmL.LagerbuchungID" &
         " FROM KHKPpsRueckmeldungen as RM" &
         " INNER JOIN KHKPpsrueckmeldungenLager as RmL ON (Rm.Mandant=RmL.Mandant AND Rm.RueckmeldungID=RmL.RueckmeldungID)" &
         " WHERE Rm.Mandant = @Mandant" &
         " AND Rm.Belid = @BelID" &
         " AND Rm.Typ = 6" &
         " AND RmL.LagerbuchungID <> 0" &
         " ORDER BY DatumZeitStart"

    Dim commandRm As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)


    commandRm.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
    commandRm.AppendInParameter("BelID", GetType(Int32), belegIdFertigungsauftrag)

    ' Einstandspreis für jede Rückmeldung ermitteln und buchen, heißt Rückmeldungen auslesen
    Using readerRm As IGenericReader = commandRm.ExecuteReader()

      If readerRm.HasRows Then
        While readerRm.Read()
          ' Rows are ordered by DatumZeitStart, so the first non-empty start date is kept as the
          ' posting date for the mean purchase price.
          If datum = System.DateTime.MinValue Then
            datum = ConversionHelper.ToDateTime(readerRm.GetNullableDateTime("DatumZeitStart")).Date
          End If

          ' Einstandspreis in Lagerbewegungen eintragen            
          If mandant.PropertyManager.PropertiesAllUsers.PpsMekBerechnung <> 0 Then
            sql = "UPDATE KHKLagerplatzbuchungen" &
              " SET Einstandspreis = @Einstandspreis" &
              " WHERE Mandant = @Mandant" &
              " AND BuchungsID = @BuchungsID"

            Dim commandUpdBuchung As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
            commandUpdBuchung.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
            commandUpdBuchung.AppendInParameter("BuchungsID", GetType(Int32), ConversionHelper.ToInt32(readerRm.Item("LagerbuchungID")))
            ' Each booking gets its share of the total value, in proportion to its quantity and
            ' rounded to 4 places. For example, total 100, mengeGut 30 and booking quantity 10
            ' give 33.3333.
            commandUpdBuchung.AppendInParameter("Einstandspreis", GetType(Decimal), Math.Round(einstandspreis * readerRm.GetDecimal("Menge") / mengeGut, 4))
            commandUpdBuchung.ExecuteNonQuery()
          End If
        End While

        ' Mittleren EK aktualisieren
        If datum = Nothing Then
          datum = Today
        End If
        ' The mean price is only recalculated when at least one confirmation with a stock booking
        ' exists.
        MittlererEKBerechnung.Calculate(mandant, artikelNummer, auspraegungId, datum, mengeGutBasis, einstandspreis, False, False)
      End If
    End Using
  End Sub

  Private Shared Function ArtikelPreis(ByVal mandant As Mandant, ByVal artikelNummer As String, Optional ByVal auspraegungId As Int32 = 0) As Decimal
    Dim commando As IGenericCommand
    Dim sql As String = String.Empty

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    sql = "SELECT KHKArtikel.Artikelnummer,KHKArtikelVarianten.MittlererEK,KHKArtikelVarianten.LetzterEK, KHKArtikelVarianten.KalkulatorischerEK,KHKArtikel.UmrechnungsFaktorLME" &
        " FROM KHKArtikel WITH(Readuncommitted)INNER JOIN KHKArtikelVarianten WITH(Readuncommitted) ON KHKArtikel.Mandant=KHKArtikelVarianten.Mandant AND KHKArtikel.Artikelnummer=KHKArtikelVarianten.Artikelnummer" &
        " WHERE KHKArtikel.Mandant= @Mandant" &
        " AND KHKArtikel.Artikelnummer= @Artikelnummer " &
        " AND KHKArtikelVarianten.AuspraegungID= @Auspraegung"


    commando = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
    commando.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
    commando.AppendInParameter("Artikelnummer", GetType(String), artikelNummer)
    commando.AppendInParameter("Auspraegung", GetType(Int32), auspraegungId)

    Using reader As IGenericReader = commando.ExecuteReader()
      If reader.Read() Then
        ' The chosen variant price is scaled by UmrechnungsfaktorLME. For example, 2.50 × 12 =
        ' 30.00. No row, or a basis not listed here, returns 0.
        Select Case mandant.PropertyManager.PropertiesAllUsers.PpsKostenberechnungsBasis
          Case Konstanten.PreisBasis.MittlererEK
            Return reader.GetDecimal("MittlererEK") * reader.GetDecimal("UmrechnungsfaktorLME")
          Case Konstanten.PreisBasis.KalkulatorischerEK
            Return reader.GetDecimal("KalkulatorischerEK") * reader.GetDecimal("UmrechnungsfaktorLME")
          Case Konstanten.PreisBasis.LetzterEK
            Return reader.GetDecimal("LetzterEK") * reader.GetDecimal("UmrechnungsfaktorLME")
        End Select
      End If
    End Using
  End Function

  Private Shared Function Stundensatz(ByVal mandant As Mandant, ByVal arbeitsplatzNummer As String, ByVal stundensatzArt As Int16) As Decimal
    Dim sql As String = String.Empty

    If mandant Is Nothing Then
      Throw New ArgumentNullException(NameOf(mandant))
    End If

    Select Case stundensatzArt
      Case 5
        ' Type 5 reads the rate of the employee whose number is passed in arbeitsplatzNummer and
        ' multiplies it by 60. For example, 0.50 gives 30.00.
        Return ConversionHelper.ToDecimal(mandant.MainDevice.Lookup.GetValue("Verrechnungssatz", "KHKMitarbeiter", "Mandant = " & mandant.Id & " AND Nummer = " & SqlStrings.ToSqlString(arbeitsplatzNummer), 0)) * 60
    End Select

    sql = "SELECT ArbeitsplatzkostenRuesten,ArbeitsplatzkostenBetrieb," &
      " LohnkostenRuesten,LohnkostenBetrieb" &
      " FROM KHKPpsArbeitsplaetze WITH(Readuncommitted)" &
      " WHERE Mandant= @Mandant" &
      " And Arbeitsplatznummer = @Arbeitsplatznummer"
    Dim commando As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
    commando.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
    commando.AppendInParameter("Arbeitsplatznummer", GetType(String), arbeitsplatzNummer)

    Using reader As IGenericReader = commando.ExecuteReader()
      If reader.Read() Then
        ' Unknown types or an unknown workplace return 0.
        Select Case stundensatzArt
          Case 1
            Return reader.GetDecimal("ArbeitsplatzkostenRuesten")
          Case 2
            Return reader.GetDecimal("ArbeitsplatzkostenBetrieb")
          Case 3
            Return reader.GetDecimal("LohnkostenRuesten")
          Case 4
            Return reader.GetDecimal("LohnkostenBetrieb")
        End Select
      End If
    End Using
  End Function

#End Region

#Region "Multiuserstuff"

  ''' <summary>
  ''' Achtung, wird normalerweise NICHT verwendet.
  ''' Diese Function wird dann eingesetzt, wenn eine Action irgendwie in einem unglücklichen Zustand stecken
  ''' bleibt. Das kann passieren, wenn ein Prozessfehler auftritt. Siehe
  ''' oMandant.MultiUserProvider.ActionProcessFacade.OnActionProcessError() in FertigungsaufrageEngine
  ''' </summary>
  ''' <param name="mandant">Mandant Object</param>
  ''' <param name="semaphoreName">Semaphorename</param>
  ''' <param name="semaphoreAtom">Semaphoreatom</param>
  ''' <param name="semaphoreLockMode">Semaphorelockmode</param>
  ''' <param name="infoText">Infotext</param>
  Public Shared Sub SemaphoreLogWrite(ByVal mandant As Mandant, ByVal semaphoreName As String, ByVal semaphoreAtom As String, ByVal semaphoreLockMode As Int32, ByVal infoText As String)
    Dim command As IGenericCommand
    Dim sql As String
    Dim computer As String = MultiUserClientConnection.ClientComputerName


    ' The general log table is reused: Belegart holds the semaphore name, Belegnummer the atom,
    ' Belegjahr the lock mode, Matchcode the info text, Text7 the workstation and Text8 the user.
    sql = " INSERT INTO tKHKProtokoll (ConnID, Belegdatum, Belegart, Belegnummer, " &
          " Belegjahr, Matchcode, Text7, Text8)" & vbNewLine &
          " VALUES (@connid, @eintragdatum, @semaphorename, @semaphoreatom, " &
          " @semaphorelockmode, @infotext, @workstation, @user)"

    command = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql, False)

    command.AppendInParameter("connid", GetType(Int32), -323)
    command.AppendInParameter("eintragdatum", GetType(Date), Date.Now)
    ' Right keeps the last 50 characters and Left keeps the first 50 of the info text. The user
    ' name is not shortened.
    command.AppendInParameter("semaphorename", GetType(String), semaphoreName.Right(50))
    command.AppendInParameter("semaphoreatom", GetType(String), semaphoreAtom.Right(50))
    command.AppendInParameter("semaphorelockmode", GetType(Int32), semaphoreLockMode)
    command.AppendInParameter("infotext", GetType(String), infoText.Left(50))
    command.AppendInParameter("workstation", GetType(String), computer.Right(50))
    command.AppendInParameter("user", GetType(String), mandant.Benutzer.Name)

    command.ExecuteNonQuery()

  End Sub

#End Region

End Class
