Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Wawi.LagerEngine
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Shared

''' <summary>
''' Generates serial numbers from a tenant-wide counter with configurable prefix and suffix, checks
''' them against booked serials, and tests whether serials are required or still in stock. The
''' prefix and suffix fields are filled per call by NächsteSeriennummerErmitteln and read by
''' SeriennummerHistoryPruefen. Numbers built there without a preceding NächsteSeriennummerErmitteln
''' call on the same instance therefore get empty or earlier affixes.
''' </summary>
Public Class SerienNummer

#Region "Konstanten, Variablen"

    ''' <summary>
    ''' Hold the affixes after placeholder expansion; they are set per call and shared with
    ''' SeriennummerHistoryPruefen.
    ''' </summary>
    Private _praefix As String = String.Empty
    Private _suffix As String = String.Empty
    ''' <summary>
    ''' These inputs are kept in fields so that PraefixSuffixErsetzen can read them without
    ''' parameters.
    ''' </summary>
    Private _artikelnummer As String = String.Empty
    Private _belegjahr As Short
    Private _mandant As Mandant
    Private _projektNummer As String = String.Empty
    Private _faNummer As String = String.Empty

#End Region

#Region "Konstruktor"

    Public Sub New()
        ' empty
    End Sub

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Runs only when the tenant property PpsSeriennummernvergabe is true. It adds generated
    ''' serials until the collection holds CInt(menge) entries, keeping the existing ones. The ByRef
    ''' collection is created when it is Nothing, so the caller receives the new instance.
    ''' </summary>
    Public Sub AutoVergabe(belegjahr As Short, ByRef seriennummernEintraege As SeriennummernEintragCollection, artikelnummer As String, _
                           mandant As Mandant, projektNummer As String, belegnummerFA As String, menge As Decimal)

        ' Die Seriennummer in Abhängigkeit der Menge vergeben
        If ConversionHelper.ToBoolean(mandant.PropertyManager.PropertiesAllUsers.PpsSeriennummernvergabe) Then
            If seriennummernEintraege Is Nothing Then
                seriennummernEintraege = New SeriennummernEintragCollection
            End If
            ' Starts at Count + 1: with 2 existing entries and menge 5, three entries are added,
            ' and menge at or below Count adds none. CInt rounds half to even, so 2.5 yields 2.
            For index As Integer = seriennummernEintraege.Count + 1 To CInt(menge)
                Dim serienNummer As String = String.Empty
                Me.NächsteSeriennummerErmitteln(belegjahr, serienNummer, artikelnummer, mandant, projektNummer, belegnummerFA)
                Dim seriennummernEintrag As New SeriennummernEintrag()
                seriennummernEintrag.Seriennummer = serienNummer
                seriennummernEintraege.Add(seriennummernEintrag)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes empty project and order numbers to the full overload.
    ''' </summary>
    Public Function NächsteSeriennummerErmitteln(belegjahr As Short, ByRef serienNummer As String, artikelnummer As String, mandant As Mandant) As Boolean
        Return NächsteSeriennummerErmitteln(belegjahr, serienNummer, artikelnummer, mandant, String.Empty, String.Empty)
    End Function

    ''' <summary>
    ''' Throws ArgumentNullException when there is no tenant. It stores the inputs and loads prefix
    ''' and suffix from the tenant properties, then expands their placeholders. Next it draws a
    ''' value from the tenant's ELBELORPpsSeriennummer TAN counter and lets
    ''' SeriennummerHistoryPruefen draw further values until the built number is unbooked.
    ''' </summary>
    Public Function NächsteSeriennummerErmitteln(belegjahr As Short, ByRef serienNummer As String, artikelnummer As String, mandant As Mandant, _
                                                 projektNummer As String, faNummer As String) As Boolean

        If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

        _mandant = mandant
        _praefix = mandant.PropertyManager.PropertiesAllUsers.PpsSeriennummerPraefix
        _suffix = mandant.PropertyManager.PropertiesAllUsers.PpsSeriennummerSuffix
        _artikelnummer = artikelnummer
        _belegjahr = belegjahr
        _projektNummer = projektNummer
        _faNummer = faNummer

        ' Must follow the field assignments above, because it reads the stored article, year,
        ' project and order numbers.
        PraefixSuffixErsetzen()

        ' Die nächste TAN holen
        Dim nummer As Integer = _mandant.MainDevice.GetTan("ELBELORPpsSeriennummer", _mandant.Id)

        ' Returns False when the finished number exceeds 50 characters, but serienNummer is set
        ' even in that case.
        Return Me.SeriennummerHistoryPruefen(_mandant, nummer, False, serienNummer)

    End Function

    ''' <summary>
    ''' The ByRef argument here is a copy of String.Empty, so the caller gets only the Boolean
    ''' result.
    ''' </summary>
    Public Function SeriennummerHistoryPruefen(mandant As Mandant, nummer As Integer, pruefenOnly As Boolean) As Boolean
        Return SeriennummerHistoryPruefen(mandant, nummer, pruefenOnly, String.Empty)
    End Function

    ''' <summary>
    ''' Works in two modes. With pruefenOnly False it builds prefix &amp; nummer &amp; suffix; while
    ''' that text exists in ELBELORLagerPlatzbuchungenSerienNr for the tenant, it draws the next TAN
    ''' and tries again, for example moving on from a booked "SN41". The free text is returned
    ''' through serienNummer. With pruefenOnly True it checks serienNummer as given and returns True
    ''' if unbooked or False if booked, drawing no TAN.
    ''' </summary>
    Public Function SeriennummerHistoryPruefen(mandant As Mandant, nummer As Integer, pruefenOnly As Boolean, ByRef serienNummer As String) As Boolean

        If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

        Dim cmd As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand()
        Dim effectiveSerienNumer As String = String.Empty
        Dim result As Boolean = False

        Do

            If pruefenOnly = False Then ' die Nummer erstellen
                effectiveSerienNumer = _praefix & CStr(nummer) & _suffix
            Else
                effectiveSerienNumer = serienNummer
            End If

            ' Jetzt die Nummer prüfen
            cmd.CommandText = "SELECT Seriennummer FROM ELBELORLagerPlatzbuchungenSerienNr WHERE Mandant = @Mandant AND Seriennummer = @Seriennummer"
            ' Creating a fresh command on each pass keeps the two parameters from being appended
            ' to the same command again on later iterations.
            cmd = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(cmd.CommandText)
            cmd.AppendInParameter("Mandant", GetType(Short), mandant.Id)
            cmd.AppendInParameter("Seriennummer", GetType(String), effectiveSerienNumer)

            Using rdr As IGenericReader = cmd.ExecuteReader()
                If Not rdr.HasRows Then
                    If pruefenOnly = True Then
                        result = True
                        Return result
                    Else
                        ' Generating mode leaves the loop only here, once a free number is found;
                        ' check mode returns inside the loop and never reaches the code after it.
                        Exit Do
                    End If
                Else
                    If pruefenOnly = True Then
                        result = False
                        Return result
                    Else
                        nummer = mandant.MainDevice.GetTan("ELBELORPpsSeriennummer", mandant.Id)
                    End If
                End If
            End Using
        Loop

        serienNummer = effectiveSerienNumer

        ' Only generated numbers reach this length check.
        If serienNummer.Length > 50 Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns True only if both queries find a row. First, the order header's article must have
    ''' Nachweispflicht 3; second, at least one active material position (type "MA", Aktiv -1) of
    ''' the order must use an article with that same value. Positions are searched only when the
    ''' header query matches.
    ''' </summary>
    Public Shared Function SeriennummernZuordnungspflicht(mandant As Mandant, belegHandleFA As Integer) As Boolean

        ' hat der FA-Kopf einen Artikel mit der entsprechen Nachweispflicht?
        Dim sqlString As String = "SELECT BelId FROM KHKPpsFaBelege AS FA WITH(Readuncommitted) " & _
                             "INNER JOIN KHKArtikel AS Art WITH(Readuncommitted) ON FA.Mandant = Art.Mandant AND Fa.Artikelnummer = Art.Artikelnummer " & _
                             "WHERE Art.Nachweispflicht = 3 AND FA.BelId = " & belegHandleFA & " AND FA.Mandant = " & mandant.Id

        Using rdr As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sqlString)
            If Not rdr.Read Then
                ' nein
                Return False
            End If
        End Using

        ' es gibt zumindest den FA-Kopf mit der entsprechender Nachweisart,
        ' nun die aktiven Materialpositionen mit dieser Nachweispflicht suchen
        sqlString = "SELECT BelPosId FROM ELBELORPpsFaBelegePositionen AS Pos WITH(Readuncommitted) " & _
                    "INNER JOIN KHKArtikel AS Art WITH(Readuncommitted) ON Pos.Mandant = Art.Mandant AND Pos.Ressourcenummer = Art.Artikelnummer " & _
                    "WHERE Art.Nachweispflicht = 3 AND Pos.BelId = " & belegHandleFA & " AND Pos.Ressourcetyp = " & SqlStrings.ToSqlString("MA") & _
                    " AND Pos.Aktiv = -1 AND Pos.Mandant = " & mandant.Id

        Using rdr As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sqlString)
            If Not rdr.Read Then
                ' nein
                Return False
            End If
        End Using

        Return True

    End Function

    ''' <summary>
    ''' Reports which serials from the list still have positive stock for the article, ignoring
    ''' bookings of job lagerJobHandleExclude. When any are found it returns True and appends error
    ''' 5925, creating errors if it is Nothing. seriennummernList is inserted verbatim into the IN
    ''' clause, so it must already hold quoted, comma-separated SQL literals.
    ''' </summary>
    Public Function SeriennummernBereitsGebucht(mandant As Mandant, artikelnummer As String, seriennummernList As Text.StringBuilder, ByRef errors As ApplicationStateInfo,
                                                lagerJobHandleExclude As Integer) As Boolean

        Dim storeHasError As Boolean
        Dim strSeriennummern As String = String.Empty
        Dim lastLagerJob As Integer
        Dim bestand As Short

        Dim lastNummer As String = String.Empty

        ' selektieren
        '   - Artikelnummer
        '   - Kennzeichen: Buchung beeinflusst IF-Stand Bestandswirkung<>0

        ' es darf zu jedem Lagerjob nur ein Eintrag vorhanden sein wenn beispielsweise eine 34er Buchung rückgängig gemacht wird und
        ' dann die gleiche Nummer neu verbraucht wird

        Dim strSqlSelect As String

        strSqlSelect = "SELECT LB.BuchungsID, LB.Job, ARTEN.Bestandswirkung, ARTEN.IstStorno, " & _
            " ARTEN.IstIFAuftrag, " & _
            " LB.Artikelnummer, LB.AuspraegungID, " & _
            " LBSN.Seriennummer "
        strSqlSelect = strSqlSelect & " FROM KHKLagerplatzbuchungen AS LB WITH(ReadUncommitted)" & _
            " INNER JOIN ELBELORLagerplatzbuchungenSerienNr AS LBSN WITH(ReadUncommitted) " & _
            "   ON LB.BuchungsID = LBSN.BuchungsID " & _
            "   AND LB.Mandant = LBSN.Mandant " & _
            " INNER JOIN KHKLagerbewegungsarten AS ARTEN WITH(ReadUncommitted) " & _
            "   ON LB.Bewegungsart = ARTEN.Bewegungsart " & _
            " WHERE LB.Artikelnummer=" & SqlStrings.ToSqlString(artikelnummer) & " AND LB.Mandant= " & mandant.Id & " AND LBSN.Seriennummer IN (" & seriennummernList.ToString() & ")"
        ' Sorting by serial keeps each number's rows together, so its stock is totalled before the
        ' next number starts.
        strSqlSelect = strSqlSelect & " ORDER BY LBSN.Seriennummer"

        Using rdr As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(strSqlSelect)
            ' Alle Buchungen durchlaufen
            While rdr.Read()
                If rdr.GetInt32("Job") <> lagerJobHandleExclude Then
                    ' Skips a row whose job and serial both equal those of the previous counted
                    ' row, so each job counts once per serial.
                    If rdr.GetInt32("Job") <> lastLagerJob OrElse rdr.GetString("Seriennummer") <> lastNummer Then
                        lastLagerJob = rdr.GetInt32("Job")

                        ' Ändert sich die Seriennummer, den Bestand auswerten 
                        ' und die Initialisierung der nächsten Nummer vorbereiten
                        If rdr.GetString("Seriennummer") <> lastNummer Then

                            ' Bestand der alten Nummer auswerten
                            If bestand > 0 Then
                                ' On the first row lastNummer is empty and bestand is 0, so
                                ' nothing is reported for it.
                                If strSeriennummern.Length > 0 Then strSeriennummern = strSeriennummern & ", "
                                strSeriennummern = strSeriennummern & lastNummer
                                storeHasError = True
                            End If

                            lastNummer = rdr.GetString("Seriennummer")
                            bestand = 0

                        End If

                        ' Unterscheidung anhand des Kennzeichens "Bestandswirkung"
                        If rdr.GetInt16("Bestandswirkung") = 1 Then
                            ' Zugang
                            bestand += 1
                        ElseIf rdr.GetInt16("Bestandswirkung") = -1 Then

                            ' Abgang
                            If rdr.GetInt16("IstStorno") <> 0 Then
                                ' Only outflows flagged as storno lower the count; other -1 rows
                                ' and other Bestandswirkung values leave it unchanged. Example:
                                ' serial A1 with a +1 row in job 7 and a storno -1 row in job 8
                                ' ends at 0 and is not reported, while A2 with one +1 row ends at
                                ' 1 and is reported.
                                bestand -= 1
                            End If
                        End If

                    End If
                End If
            End While
        End Using

        ' Bestand der letzten Nummer auswerten
        If bestand > 0 Then
            ' The loop evaluates a serial only when the next one begins, so the last serial is
            ' checked here.
            If strSeriennummern.Length > 0 Then strSeriennummern = strSeriennummern & ", "
            strSeriennummern = strSeriennummern & lastNummer
            storeHasError = True
        End If


        If storeHasError = True Then
            ' Die ErrorEinträge einbauen, die Fehler in einem Textstring zurückliefern
            If errors Is Nothing Then errors = New ApplicationStateInfo()
            errors.AppendError(5925, My.Resources.ErrorSerienNrBereitsGebuchtFormat(strSeriennummern, artikelnummer))
        End If

        Return storeHasError

    End Function

    ' Die Präfix bzw. suffix Angabe korrigieren
    Private Sub PraefixSuffixErsetzen()

        ' The month token takes the period number of the current day, not belegjahr. Right keeps
        ' at most two characters, so 3 stays "3" and 12 stays "12".
        Dim monat As Integer = _mandant.PeriodenManager.Perioden.Date2Periode(Today).Value

        ' Each pair of calls pairs one token with its value in both prefix and suffix. $M$ takes
        ' the month, $A$ the article number, $J2$ the last two characters of belegjahr and $J4$
        ' the full year. $P$ takes the project number and $FA$ the order number.
        _praefix = StringHelper.ReplaceString(_praefix, Right(ConversionHelper.ToString(monat), 2), "$M$")
        _suffix = StringHelper.ReplaceString(_suffix, Right(ConversionHelper.ToString(monat), 2), "$M$")
        _praefix = StringHelper.ReplaceString(_praefix, _artikelnummer, "$A$")
        _suffix = StringHelper.ReplaceString(_suffix, _artikelnummer, "$A$")
        _praefix = StringHelper.ReplaceString(_praefix, Right(ConversionHelper.ToString(_belegjahr), 2), "$J2$")
        _suffix = StringHelper.ReplaceString(_suffix, Right(ConversionHelper.ToString(_belegjahr), 2), "$J2$")
        _praefix = StringHelper.ReplaceString(_praefix, ConversionHelper.ToString(_belegjahr), "$J4$")
        _suffix = StringHelper.ReplaceString(_suffix, ConversionHelper.ToString(_belegjahr), "$J4$")
        _praefix = StringHelper.ReplaceString(_praefix, _projektNummer, "$P$")
        _suffix = StringHelper.ReplaceString(_suffix, _projektNummer, "$P$")
        _praefix = StringHelper.ReplaceString(_praefix, _faNummer, "$FA$")
        _suffix = StringHelper.ReplaceString(_suffix, _faNummer, "$FA$")

    End Sub

#End Region

End Class
