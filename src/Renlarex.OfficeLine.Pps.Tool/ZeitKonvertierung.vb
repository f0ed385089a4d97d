Option Explicit On
Option Strict On

''' <summary>
''' Konvertierung von Stunden/Minuten-Relation zu Dezimalen-Relation.
''' </summary>
''' <remarks>
''' Die Betriebenkosten werden überlicherweise als Dezimalzeit angesehen - es wird also mit einer Basis von 100 gerechnet.
''' Encoding or decoding ist also notwendig um die Minuten darzustellen weil > 60 (eine Stunde) minuten geht nicht.
''' </remarks>
Public NotInheritable Class ZeitKonvertierung

#Region "Konstanten"

   ''' <summary>
   ''' Die Property-ID festlegen
   ''' </summary>
   Private Const _manPropertyTimeFormat As Integer = 50750

   ''' <summary>
   ''' Die Property-ID festlegen
   ''' </summary>
   Private Const _manPropertyTimeParser As Integer = 50751

#End Region

#Region "Konstruktor"

   ''' <summary>
   ''' Privater Konstruktor um die Instanz zu verhindern
   ''' </summary>
   Private Sub New()

   End Sub

#End Region

#Region "Methoden"

   ''' <summary>
   ''' Formatiert einen String in eine Zeit.
   ''' </summary>
   ''' <param name="zeitText">Der String der im Zeitformat ###00,30,30 enthalten sein muss.</param>
   ''' <param name="mandant">Der Mandant.</param>
   ''' <param name="sekundenZurueck">Wird der Rückgabewert in Sekunden oder als decimale Zeitwert als Dezimal Zurückgegeben. Z.B. 1 Stunde und 30 Minuten bedeutet 5400 Sekunden oder 1.5 Stunden (1+ (30/60)</param>
   ''' <param name="mitTagen">Rückgabe in Tagen. Standard ist die Rechenfunktion mit Tagen deaktiviert.</param>
   ''' <returns>Den Zeitwert 1 Stunde - 23 Stunden, 59 Minuten und 59 Sekunden</returns>
   '''<exception cref="ArgumentNullException">Eine Argumentangabe wurde als Nothing eingegeben.</exception>
   Public Overloads Shared Function TextToTime(ByVal zeitText As String, ByVal mandant As Engine.Mandant,
                         Optional ByVal sekundenZurueck As Boolean = False,
                         Optional ByVal mitTagen As Boolean = False) As Double

      Dim result As Double

      ' The Mandant check comes before the empty-text check, so a missing Mandant throws even for
      ' empty input.
      If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

      ' In Visual Basic, Nothing compares equal to String.Empty, so a Nothing text also returns 0
      ' instead of failing.
      If zeitText = String.Empty Then Return 0.0

      'Das Trennzeichen aus den Einstellungen lesen
      Dim trennzeichen As String = mandant.PropertyManager.PropertiesAllUsers.PpsZeitformatTrennzeichen(",")

      ' The text must have exactly three fields (hours, minutes, seconds) or, with mitTagen, four
      ' fields starting with days. Any other shape returns 0 rather than throwing, so malformed
      ' input looks the same as zero time.
      If (mitTagen = False AndAlso Core.Tools.Expression.Count(zeitText, trennzeichen) <> 3) OrElse
      (mitTagen AndAlso Core.Tools.Expression.Count(zeitText, trennzeichen) <> 4) Then Return 0.0

      Dim stunden As Integer
      Dim minuten As Integer
      Dim sekunden As Integer
      Dim tage As Integer

      Dim gesamtStunden As Double

      If Not mitTagen Then
         'Stunden, Minuten und Sekunden zerlegen
         stunden = CInt(Core.Tools.Expression.Parse(zeitText, 1, trennzeichen))
         minuten = CInt(Core.Tools.Expression.Parse(zeitText, 2, trennzeichen))
         sekunden = CInt(Core.Tools.Expression.Parse(zeitText, 3, trennzeichen))
         gesamtStunden = stunden
      Else
         tage = CInt(Core.Tools.Expression.Parse(zeitText, 1, trennzeichen))
         stunden = CInt(Core.Tools.Expression.Parse(zeitText, 2, trennzeichen))
         minuten = CInt(Core.Tools.Expression.Parse(zeitText, 3, trennzeichen))
         sekunden = CInt(Core.Tools.Expression.Parse(zeitText, 4, trennzeichen))
         ' Each day adds 24 hours, so "1,02,30,00" gives 26 hours before minutes and seconds are
         ' added.
         gesamtStunden = stunden + (tage * 24.0)
      End If

      'Sekunden berechnen:
      gesamtStunden = gesamtStunden * 60 * 60

      'Minuten relation der Betriebsdatenerfassung
      If CInt(mandant.PropertyManager.GetValue(_manPropertyTimeFormat)) = 100 Then
         ' With property 50750 set to 100, the minute field holds hundredths of an hour, so each
         ' unit is 36 seconds (3600 / 100). For example, "01,50,00" gives 3600 + 50 * 36 = 5400
         ' seconds, which is 1.5 hours. Seconds are added unscaled in both branches.
         gesamtStunden = gesamtStunden + (minuten * 36.0)  'Auf Dezimalen = 100 hochrechnen
         gesamtStunden = gesamtStunden + sekunden
      Else
         ' At the standard base, "01,30,00" gives 3600 + 30 * 60 = 5400 seconds.
         gesamtStunden = gesamtStunden + (minuten * 60.0)
         gesamtStunden = gesamtStunden + sekunden
      End If

      'Rückgabewerte verzweigen 
      If sekundenZurueck = False Then
         ' Dividing the seconds by 3600 gives decimal hours, so 5400 seconds return 1.5.
         result = gesamtStunden / (60 * 60)
      Else
         result = gesamtStunden
      End If

      Return result

   End Function

   ''' <summary>
   ''' Formatiert eine Zeit in einen String ####00,30,30
   ''' </summary>
   ''' <param name="zeit">Formatiert einen Dezimalwert in ein String (Format: ###00,MM,SS)</param>
   ''' <param name="mandant">Der Mandant.</param>
   ''' <param name="zeitIstSekunden">Der Zeitwert wird als Sekunden bewertet.</param>
   ''' <param name="mitTagRueckgabe">Kein Tagesparamteter vorhanden. 50,00,00 entspricht 2 Tage und 2 Stunden.</param>
   ''' <returns>Einen formatierten Zeitwert ###00,30,30</returns>
   ''' <remarks>
   ''' 1.5 Stunden = 1 Stunde und 30 Minuten, als Text formatiert 01,30,00 
   ''' </remarks>
   '''<exception cref="ArgumentNullException">Eine Argumentangabe wurde als Nothing eingegeben.</exception>
   Public Shared Function TimeToText(ByVal zeit As Double, ByVal mandant As Engine.Mandant, Optional ByVal zeitIstSekunden As Boolean = False, Optional ByVal mitTagRueckgabe As Boolean = False) As String

      If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

      ' Zero returns an empty string, not "00,00,00". This mirrors TextToTime, which maps empty
      ' text back to 0.
      If zeit = 0 Then Return String.Empty

      Dim mintTage As Long
      Dim mintStunden As Long
      Dim mintMinuten As Long
      Dim mintSekunden As Long

      Dim mintZeitForamtParser As Long

      Dim trennzeichen As String = mandant.PropertyManager.PropertiesAllUsers.PpsZeitformatTrennzeichen(",")

      'Die Zeitkonvertierung ist abhängig von den Stunden und Minuten, aus den Einstellungen lesen
      mintZeitForamtParser = mandant.PropertyManager.PropertiesAllUsers.PpsZeitformat(60)
      ' This guards the division below: a base of 0 from the settings falls back to 60.
      If mintZeitForamtParser = 0 Then
         mintZeitForamtParser = 60
      End If

      ' This is the number of seconds per minute unit: 60 for base 60 and 36 for base 100.
      Dim hilfstundenWerteRelation As Double = 3600 / mintZeitForamtParser

      ' Example at base 100: 5400 seconds give 1 hour and 1800 remaining seconds. Then floor(1800
      ' / 36) = 50 units with 0 seconds left, so the result is "01,50,00".
      If zeitIstSekunden Then
         'Konvertierung aus Sekunden:
         'Stunden
         mintStunden = CLng(Math.Floor(zeit / 3600))

         'Minuten
         mintSekunden = CLng(zeit - (mintStunden * 3600D))
         mintMinuten = CLng(Math.Floor(mintSekunden / hilfstundenWerteRelation))

         'Sekunden
         mintSekunden = CLng(mintSekunden - (mintMinuten * hilfstundenWerteRelation))
      Else
         'Konvertierung aus decimaler Zeit:
         mintStunden = CLng(Math.Floor(zeit))
         ' The tiny addend keeps floating-point results such as 29.9999999 from flooring one unit
         ' too low. For example, 1.5 hours at base 60 gives 30.000000001, which is 30 minutes and
         ' 0 seconds.
         Dim mintNeuerWert As Double = ((zeit - mintStunden) * (mintZeitForamtParser)) + 0.000000001
         mintMinuten = CLng(Math.Floor(mintNeuerWert))
         ' CLng rounds to the nearest whole number. The two checks below carry a full unit into
         ' the next one, first seconds (per minute unit) into minutes, then minutes into hours.
         mintSekunden = CLng((mintNeuerWert - mintMinuten) * (hilfstundenWerteRelation))
         If mintSekunden = hilfstundenWerteRelation Then
            mintMinuten += 1
            mintSekunden = 0
         End If

         If mintMinuten = mintZeitForamtParser Then
            mintStunden += 1
            mintMinuten = 0
         End If
      End If

      'Ergebnisstring formatieren
      If mitTagRueckgabe = False Then
         ' The format "###00" pads hours to at least two digits with no upper limit, so 125 hours
         ' stay "125".
         Return mintStunden.ToString("###00", Globalization.CultureInfo.CurrentCulture) & trennzeichen &
                mintMinuten.ToString("00", Globalization.CultureInfo.CurrentCulture) & trennzeichen &
                mintSekunden.ToString("00", Globalization.CultureInfo.CurrentCulture)
      Else
         'Tage ermitteln
         If (mintStunden >= 24) Then
            ' Hours are split into whole days and remaining hours, so 50 hours become "02" days
            ' and "02" hours.
            mintTage = mintStunden \ 24
            mintStunden = mintStunden Mod 24
         Else
            mintTage = 0
         End If

         Return mintTage.ToString("##00", Globalization.CultureInfo.CurrentCulture) & trennzeichen &
                mintStunden.ToString("00", Globalization.CultureInfo.CurrentCulture) & trennzeichen &
                mintMinuten.ToString("00", Globalization.CultureInfo.CurrentCulture) & trennzeichen &
                mintSekunden.ToString("00", Globalization.CultureInfo.CurrentCulture)
      End If

   End Function

   ''' <summary>
   ''' Zeitformat ändern.
   ''' Zeitformat muss das Format ###00,30,30 haben (Tage, Stunden, Minuten, Sekunden). auf 2003,11,13 stellen
   ''' </summary>
   ''' <param name="zeitText">Sendungsinhalt enthält in einem Text das Datum (zeitfunktion.datumtotext- funktion hilft)</param>
   ''' <param name="mandant">Der Mandant.</param>
   ''' <returns>Text in dem Format</returns>
   ''' <remarks>
   ''' Formatieren von Betriebsdatenerfassung
   ''' </remarks>
   '''<exception cref="ArgumentNullException">Eine Argumentangabe wurde als Nothing eingegeben.</exception>
   Public Overloads Shared Function TimeTextFormat(ByVal zeitText As String, ByVal mandant As Engine.Mandant) As String
      ' Defaults to three fields without days.
      Return TimeTextFormat(zeitText, mandant, False)
   End Function

   ''' <summary>
   ''' Zeitformat ändern.
   ''' Zeitformat muss das Format ###00,30,30 haben (Tage, Stunden, Minuten, Sekunden). auf 2003,11,13 stellen
   ''' </summary>
   ''' <param name="zeitText">Sendungsinhalt enthält in einem Text das Datum (ZeitKonvertierung.TimeToText()- funktion hilft)</param>
   ''' <param name="mandant">Der Mandant.</param>
   ''' <param name="mitTaganzahl">Eingabeparameter ohne Tagesrechnung.</param>
   ''' <returns>Text in dem Format</returns>
   ''' <remarks>
   ''' Formatieren von Betriebsdatenerfassung
   ''' </remarks>
   '''<exception cref="ArgumentNullException">Eine Argumentangabe wurde als Nothing eingegeben.</exception>
   Public Overloads Shared Function TimeTextFormat(ByVal zeitText As String, ByVal mandant As Engine.Mandant, ByVal mitTaganzahl As Boolean) As String

      If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

      Dim intTage As Integer
      Dim intStunden As Integer
      Dim intMinuten As Integer
      Dim intSekunden As Integer

      Dim mintZeitForamtParser As Integer


      If IsDBNull(zeitText) Then Return String.Empty

      Dim trennzeichen As String = mandant.PropertyManager.PropertiesAllUsers.PpsZeitformatTrennzeichen(",")
      'Die Zeitkonvertierung ist abhängig von den Stunden und Minuten
      mintZeitForamtParser = mandant.PropertyManager.PropertiesAllUsers.PpsZeitformat(60)

      ' The field count decides the meaning. One field is seconds only, two are minutes and
      ' seconds, three are hours to seconds, and four are days to seconds. Any other count leaves
      ' every part at 0.
      Select Case Core.Tools.Expression.Count(zeitText, trennzeichen)
         Case 1
            intTage = 0
            intStunden = 0
            intMinuten = 0
            ' With a single field, the whole text is the seconds value.
            intSekunden = Core.Tools.ConversionHelper.ToInt32(zeitText)
         Case 2
            intTage = 0
            intStunden = 0
            intMinuten = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 1, trennzeichen))
            intSekunden = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 2, trennzeichen))
         Case 3
            intTage = 0
            intStunden = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 1, trennzeichen))
            intMinuten = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 2, trennzeichen))
            intSekunden = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 3, trennzeichen))
         Case 4
            intTage = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 1, trennzeichen))
            intStunden = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 2, trennzeichen))
            intMinuten = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 3, trennzeichen))
            intSekunden = Core.Tools.ConversionHelper.ToInt32(Core.Tools.Expression.Parse(zeitText, 4, trennzeichen))
      End Select

      'Konvertieren, wenn Sekunden größer als eine Minute, Minuten größer als eine Stunde
      If intSekunden >= 3600 \ mintZeitForamtParser Then
         intMinuten = intMinuten + intSekunden \ (3600 \ mintZeitForamtParser)
         intSekunden = intSekunden Mod (3600 \ mintZeitForamtParser)
      End If
      If intMinuten >= mintZeitForamtParser Then
         intStunden = intStunden + CInt(Math.Floor(intMinuten / mintZeitForamtParser))
         intMinuten = intMinuten Mod mintZeitForamtParser
      End If

      ' Hours are never carried into days, so with mitTaganzahl the days field holds only what the
      ' input had.
      If Not mitTaganzahl Then
         Return Format(intStunden, "###00") & trennzeichen & Format(intMinuten, "00") & trennzeichen & Format(intSekunden, "00")
      Else
         Return Format(intTage, "##00") & trennzeichen & Format(intStunden, "00") & trennzeichen & Format(intMinuten, "00") & trennzeichen & Format(intSekunden, "00")
      End If

   End Function

   ''' <summary>
   ''' Ermittelt das erste Montags-Datum eines Jahres
   ''' </summary>
   ''' <param name="jahr">Das gewünschte Jahr</param>
   ''' <returns>Datum des ersten Montags im Jahr</returns>
   Public Shared Function ErmittelnErsterMontagJahr(ByVal jahr As Short) As Date

      ' FirstDayDate is the first day of the calendar week that contains 1 January, and it can lie
      ' in the previous December.
      Dim montag1 = Core.Tools.CalendarWeekDIN1355.FromDate(DateSerial(jahr, 1, 1)).FirstDayDate

      ' If that week starts in the previous year, the following week's Monday is the first Monday
      ' of jahr.
      If Year(montag1) <> jahr Then
         Return montag1.AddDays(7)
      Else
         Return montag1
      End If

   End Function

   ''' <summary>
   ''' Konvertiert x Minuten in Stunden
   ''' </summary>
   ''' <param name="minuten">Die Minuten-Angabe</param>
   ''' <param name="mandant">Der Mandant</param>
   ''' <returns>Die Minuten-Angabe wurde in Stunden umgerechnet</returns>
   Public Shared Function MinutenToStundenConvert(ByVal minuten As Decimal, ByVal mandant As Engine.Mandant) As Decimal

      'Pruefungen-------------------------------------------------------------------------------------------
      If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

      ' Minutes are divided by the configured base, so 90 minutes at base 60 and 150 at base 100
      ' both give 1.5 hours.
      Return minuten / mandant.PropertyManager.PropertiesAllUsers.PpsZeitformat(60)

   End Function

   ''' <summary>
   ''' Wandelt einen Datenbank-Zeitwert (HH:MM:SS) in eine TimeSpan-Instanz um
   ''' </summary>
   Public Shared Function TimeStringToTimeSpan(ByVal value As String) As TimeSpan

      ' Nothing equals String.Empty in Visual Basic, so Nothing also raises
      ' ArgumentOutOfRangeException.
      If value = String.Empty Then Throw New ArgumentOutOfRangeException("value")

      ' Hour 24 cannot be parsed as a DateTime, so only these two exact spellings are mapped to a
      ' full day. A value such as "24:00:30" still fails.
      If value = "24:00:00" OrElse value = "24:00" Then
         'Besonderer Fall für Fahrstunden/Betriebsstunden
         'Die Zeit 24:00 Uhr ist zulässig
         Return New TimeSpan(24, 0, 0)

      Else
         ' Parsing uses the invariant culture so the result does not depend on user settings. Text
         ' that cannot be parsed throws FormatException, and any date part is dropped below.
         Dim zeit = Convert.ToDateTime(value, Globalization.CultureInfo.InvariantCulture)

         ' Milliseconds are dropped.
         Return New TimeSpan(zeit.Hour, zeit.Minute, zeit.Second)
      End If

   End Function

   ''' <summary>
   ''' Prüft ob ein Datum eine Uhrzeit besitzt oder ebenfalls in der TimeSpan-Instanz enthalten ist
   ''' </summary>
   Public Shared Function DateHasTime(ByVal value As TimeSpan) As Boolean

      ' Midnight (a zero span) counts as no time, and so does a negative span.
      Return value.Ticks > 0L

   End Function

   ''' <summary>
   ''' Prüft ob ein Datum eine Uhrzeit besitzt
   ''' </summary>
   Public Shared Function DateHasTime(ByVal value As DateTime) As Boolean

      ' Only hours, minutes and seconds count, so a value of 00:00:00.5 has no time here.
      Return DateHasTime(New TimeSpan(value.Hour, value.Minute, value.Second))

   End Function

   ''' <summary>
   ''' Ermittelt den Zeit-Wert eines DateTime-Wertes
   ''' </summary>
   Public Shared Function TimeValueGet(ByVal value As DateTime) As TimeSpan

      ' The date and the milliseconds are discarded.
      Return New TimeSpan(value.Hour, value.Minute, value.Second)

   End Function

#End Region

End Class
