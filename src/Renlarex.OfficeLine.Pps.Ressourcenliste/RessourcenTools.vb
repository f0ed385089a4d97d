' Works with resource lists (Ressourcenlisten): it picks, numbers and validates header variants in
' KHKPpsRessourcenKopf, expands a list and its nested sub-lists into per-connection temp tables,
' detects circular references, and computes and stores article weights.
' RessourcenStrukturenToTempTable fills tKHKPpsRessourcenkopf, tKHKPpsRessourcenPositionen and
' tKHKPpsRessourcenAGPositionen for the current ConnID and links the nested levels through
' NachfolgerID. ArtikelGewichtRechnen reads those temp rows, so the expansion must run first for
' the same connection, and ArtikelGewichtUpdate then writes the result back to
' KHKArtikelVarianten. Most methods are Shared and wrap any failure in an OfficeLineException
' carrying a resource message.
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Tools.ConversionHelper
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Wawi.Tools
Imports Renlarex.Settings.OfficeLine.ConfigurationService

''' <summary>
''' The Shared helpers need no instance. RessourcenStrukturenToTempTable uses the instance counters
''' below, so one whole expansion, recursion included, has to run on the same instance for the temp
''' IDs to stay unique and linked.
''' </summary>
Public Class RessourcenTools

#Region " Private variables "
    ''' <summary>
    ''' Last header ID written to the temp header table. It is incremented before each header is
    ''' written, and it is read as _ressourcenHandle + 1 to predict the ID that the next nested call
    ''' will assign.
    ''' </summary>
    Private _ressourcenHandle As Integer
    ''' <summary>
    ''' Last position ID written. Positions of nested sub-lists continue the same sequence, so IDs
    ''' stay unique across every level of one expansion.
    ''' </summary>
    Private _ressourcenPositionsHandle As Integer
    ''' <summary>
    ''' Nesting depth written to each header's Indent column. It is set to 1 on init and raised by
    ''' one only for the duration of a nested expansion.
    ''' </summary>
    Private _indent As Short
#End Region

#Region " Public methods "

#Region " Ressourcen_Kopf "
    ''' <summary>
    ''' Prüft, ob die Variante für den Artikel und die Ausprägung existiert
    ''' und gültig ist.
    ''' </summary>
    ''' <param name="mandant">
    '''   Mandant Objekt.
    ''' </param>
    ''' <returns>
    '''  True wenn Variante gültig
    ''' </returns>
    Public Shared Function VarianteValid(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal variante As String, ByVal auspraegungsHandle As Integer) As Boolean
        ' Succeeds when at least one header row matches the mandant, article, variant and
        ' Auspraegung and has a Status other than 'U' or 'E'. The result is simply whether the
        ' reader has rows. The null check sits inside Try, so a missing mandant reaches the caller
        ' as OfficeLineException, like any query error.
        Try
            Dim sqlString As String = _
            "SELECT Variante FROM KHKPpsRessourcenKopf WITH(ReadUncommitted)" & _
            " WHERE Mandant = @mandantId" & _
            " AND Artikelnummer = @artikelnummer" & _
            " AND Variante = @variante" & _
            " AND Status <> 'U'" & _
            " AND Status <> 'E'" & _
            " AND AuspraegungID = @auspraegungsHandle"

            If mandant Is Nothing Then
                Throw New ArgumentNullException("mandant")
            End If

            Dim command As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString)
            command.AppendInParameter("mandantId", GetType(Integer), mandant.Id)
            command.AppendInParameter("artikelnummer", GetType(String), artikelnummer)
            command.AppendInParameter("variante", GetType(String), variante)
            command.AppendInParameter("auspraegungshandle", GetType(Integer), auspraegungsHandle)

            Using reader As IGenericReader = command.ExecuteReader()
                Return reader.HasRows
            End Using

        Catch ex As Exception
            Throw New OfficeLineException(My.Resources.FehlerValidierungVariante)
        End Try
    End Function


    ''' <summary>
    '''  Ermittelt die nächstfreie Variante
    ''' </summary>
    ''' <param name="mandant">
    '''   Mandant Objekt.
    ''' </param>
    ''' <returns>
    '''  Nächste Variante
    ''' </returns>
    ''' <remarks>
    '''  Es wird lediglich eine neue Variante zurückgegeben. Noch nicht abgespeichert
    ''' </remarks>
    Public Shared Function VarianteNaechste(ByVal mandant As Mandant, ByVal artikelnummer As String) As Short
        ' Returns the highest numeric variant over all Auspraegungen of the article plus one; for
        ' example, existing variants "1", "2" and "7" give 8. Nothing is saved. Without a mandant
        ' the function exits early and returns the Short default 0.
        Try
            If mandant Is Nothing Then
                Exit Function
            End If
            Dim sql As New System.Text.StringBuilder(128)
            ' Variante is cast to integer in SQL, so the maximum is numeric: "10" beats "9", which
            ' a string maximum would not do.
            sql.Append("SELECT MAX(Convert(Integer,Variante)) AS VarianteTmp")
            sql.Append(" FROM KHKPpsRessourcenkopf")
            sql.Append(" WHERE Mandant = " & mandant.Id)
            sql.Append(" AND Artikelnummer = " & Renlarex.Core.Tools.SqlStrings.ToSqlString(artikelnummer))
            Using dr As Renlarex.OfficeLine.Data.IGenericReader = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql.ToString()).ExecuteReader()
                If dr.Read Then
                    ' CShort narrows the result, so a maximum of 32767 would overflow and be
                    ' reported as OfficeLineException through the Catch.
                    VarianteNaechste = CShort(dr.GetInt32("VarianteTmp") + 1)
                Else
                    VarianteNaechste = 1
                End If
            End Using
        Catch ex As Exception
            Throw New OfficeLineException(My.Resources.FehlerSetzenVarianteNaechste)
        End Try
    End Function

    ''' <summary>
    '''  Ermittelt die nächstfreie Variante
    ''' </summary>
    ''' <param name="mandant">
    '''   Mandant Objekt.
    ''' </param>
    ''' <param name="artikelnummer">
    '''   Artikelnummer.
    ''' </param>
    ''' <param name="auspraegungsHandle">
    '''   AuspraegungsHandle.
    ''' </param>
    ''' <returns>
    '''  Nächste Variante
    ''' </returns>
    Public Shared Function VarianteNaechste(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal auspraegungsHandle As Integer) As Short
        ' Same rule as the two-argument overload but limited to one AuspraegungID, so each
        ' Auspraegung keeps its own numbering; for example, variants 1 and 2 under one Auspraegung
        ' give 3 there, even if another Auspraegung has variant 9. It returns 0 when mandant is
        ' Nothing.
        Try
            If mandant Is Nothing Then Exit Function
            Dim sql As New System.Text.StringBuilder(256)
            sql.Append("SELECT MAX(Convert(Integer,Variante)) AS VarianteTmp")
            sql.Append(" FROM KHKPpsRessourcenkopf")
            sql.Append(" WHERE Mandant = " & mandant.Id)
            sql.Append(" AND Artikelnummer = " & SqlStrings.ToSqlString(artikelnummer))
            sql.Append(" AND AuspraegungID = " & auspraegungsHandle)

            Using dr As IGenericReader = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql.ToString()).ExecuteReader()
                If dr.Read Then
                    Return CShort(dr.GetInt32("VarianteTmp") + 1)
                Else
                    Return 1
                End If
            End Using
        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenVarianteNaechste)
        End Try
    End Function


    ''' <summary>
    ''' Writes one header row for the article and variant, one row per position and one row per
    ''' work-step entry, each tagged with the session ConnID. When aufloesung is True, a position
    ''' that is itself a resource list is expanded by a recursive call, building a tree linked
    ''' through VerursacherID/VerursacherPosId, VorPosID and NachfolgerID. Callers start with init
    ''' True; the recursion passes False.
    ''' </summary>
    Public Sub RessourcenStrukturenToTempTable(ByVal mandant As Mandant, _
      ByVal artikelnummer As String, _
      ByVal variante As String, _
      ByVal sollmenge As Decimal, _
      ByVal verursacherHandle As Integer, _
      ByVal verursacherPositionsHandle As Integer, _
      ByVal init As Boolean, _
      ByVal typ As Short, _
      ByVal aufloesung As Boolean, _
      ByVal auspraegungsHandle As Integer)

        Dim ressourcenkopf As New RessourcenKopf
        Dim ressourcenPosition As New RessourcenPosition(mandant)
        Dim ressourcenPositionArbeitsgang As New RessourcenArbeitsgangPosition(mandant)

        Dim kopfId As Integer
        Dim t As Integer
        Dim y As Integer

        Try

            If mandant Is Nothing Then
                Throw New ArgumentNullException("mandant")
            End If

            ' An empty variant is resolved from the target quantity and the configured reference
            ' date, filtered by Auspraegung. VarianteMenge can still return "" or "0" when no
            ' header matches.
            If variante = String.Empty Then
                variante = VarianteMenge(mandant, artikelnummer, sollmenge, auspraegungsHandle, True)
            End If

            ' Loads the header and its positions. All written values come from this object except
            ' Sollmenge, typ and the link IDs passed in.
            ressourcenkopf.Init(mandant, artikelnummer, variante, auspraegungsHandle)
            Dim pos As Integer
            ' On init, this connection's earlier temp rows are deleted and top-level positions get
            ' VorPosID 0. Nested calls link their positions to the parent position ID they receive
            ' instead.
            If init Then
                pos = 0
                _indent = 1
                TemporaereDatenLoeschen(mandant)
            Else
                pos = verursacherPositionsHandle
            End If

            ' The condition 1 = 2 opens each temp table with its columns but no rows, so these
            ' recordsets only serve AddNew/Update inserts.
            Using recordsetKopf As IGenericRecordset = mandant.MainDevice.GenericConnection.OpenRecordset("SELECT * FROM tKHKPpsRessourcenkopf WHERE 1 = 2", False)
                Using recordsetPositionen As IGenericRecordset = mandant.MainDevice.GenericConnection.OpenRecordset("SELECT * FROM tKHKPpsRessourcenPositionen WHERE 1 = 2", False)
                    Using recordsetArbeitsgang As IGenericRecordset = mandant.MainDevice.GenericConnection.OpenRecordset("SELECT * FROM tKHKPpsRessourcenAGPositionen WHERE 1 = 2", False)

                        ' Increment first, then copy. kopfId keeps this header's ID after nested
                        ' calls advance the counter, and every position of this header is written
                        ' with it as ID.
                        _ressourcenHandle += 1
                        kopfId = _ressourcenHandle

                        With recordsetKopf
                            .AddNew()
                            .Item("ConnID") = mandant.MultiUserServiceMain.ConnectionId
                            .Item("Mandant") = mandant.Id
                            .Item("ID") = kopfId
                            .Item("Indent") = _indent
                            .Item("VerursacherID") = verursacherHandle
                            .Item("VerursacherPosId") = verursacherPositionsHandle
                            .Item("Typ") = typ
                            .Item("Artikelnummer") = ressourcenkopf.Artikelnummer
                            .Item("Variante") = ressourcenkopf.Variante
                            .Item("Bezeichnung1") = EmptyStringToNull(ressourcenkopf.Bezeichnung1)
                            .Item("Bezeichnung2") = EmptyStringToNull(ressourcenkopf.Bezeichnung2)
                            .Item("Matchcode") = EmptyStringToNull(ressourcenkopf.Matchcode)
                            .Item("Zeichnungsnummer") = EmptyStringToNull(ressourcenkopf.ZeichnungsNummer)
                            .Item("VonMenge") = ressourcenkopf.VonMenge
                            .Item("BisMenge") = ressourcenkopf.BisMenge
                            ' Validity dates are only assigned when they are valid dates;
                            ' otherwise the columns are left unset.
                            If DateTimeHelper.IsValidDate(ressourcenkopf.VonDatum) Then .Item("VonDatum") = ConversionHelper.ToDateTime(ressourcenkopf.VonDatum)
                            If DateTimeHelper.IsValidDate(ressourcenkopf.BisDatum) Then .Item("BisDatum") = ConversionHelper.ToDateTime(ressourcenkopf.BisDatum)
                            .Item("Sollmenge") = sollmenge
                            .Item("IstFremdfertigung") = ressourcenkopf.IstFremdfertigung
                            .Item("AuspraegungID") = ressourcenkopf.AuspraegungsHandle
                            .Update()
                        End With
                        For t = 0 To ressourcenkopf.Positionen.Count - 1
                            ressourcenPosition = ressourcenkopf.Positionen(t)
                            _ressourcenPositionsHandle += 1
                            ' Captured before any nested call, because the recursion advances
                            ' _ressourcenPositionsHandle while the work-step rows below must still
                            ' point to this position.
                            Dim aktuellePosId As Integer = _ressourcenPositionsHandle
                            With recordsetPositionen
                                .AddNew()
                                .Item("ConnID") = mandant.MultiUserServiceMain.ConnectionId
                                .Item("Mandant") = mandant.Id
                                .Item("ID") = kopfId
                                .Item("PosId") = _ressourcenPositionsHandle
                                .Item("Typ") = typ
                                .Item("Artikelnummer") = ressourcenkopf.Artikelnummer
                                .Item("Variante") = ressourcenPosition.PositionVariante
                                .Item("Position") = ressourcenPosition.Position
                                .Item("Ressourcetyp") = ressourcenPosition.RessourceTyp
                                .Item("Ressourcenummer") = EmptyStringToNull(ressourcenPosition.RessourceNummer)
                                .Item("Arbeitsgangnummer") = EmptyStringToNull(ressourcenPosition.ArbeitsgangNummer)
                                .Item("Matchcode") = EmptyStringToNull(ressourcenPosition.Matchcode)
                                .Item("Dimensionstext") = EmptyStringToNull(ressourcenPosition.DimensionsText)
                                .Item("Menge") = ressourcenPosition.Menge
                                ' Positions of type MA, VS and BG scale with the parent quantity
                                ' through BasicFunctions.Sollmenge, using the position's Menge,
                                ' conversion factor and one-time flag. Every other type copies the
                                ' header Sollmenge unchanged.
                                Select Case ressourcenPosition.RessourceTyp
                                    Case "MA", "VS", "BG"
                                        .Item("Sollmenge") = BasicFunctions.Sollmenge(ressourcenPosition.Menge, sollmenge, ressourcenPosition.Umrechnungsfaktor, _
                                                                                        BasicFunctions.CBool2(ressourcenPosition.IstEinmalmenge))
                                    Case Else
                                        .Item("Sollmenge") = sollmenge
                                End Select
                                .Item("MengeBerechnung") = ressourcenPosition.MengeBerechnung
                                .Item("MengeDimensionen") = ressourcenPosition.MengeDimensionen
                                .Item("Umrechnungsfaktor") = ressourcenPosition.Umrechnungsfaktor
                                .Item("IstEinmalmenge") = BasicFunctions.CBool2(ressourcenPosition.IstEinmalmenge)
                                .Item("Ruestzeittext") = EmptyStringToNull(ressourcenPosition.RuestzeitText)
                                .Item("Ruestzeit") = ressourcenPosition.Ruestzeit
                                .Item("Stueckzeittext") = EmptyStringToNull(ressourcenPosition.StueckzeitText)
                                .Item("Planzeittext") = EmptyStringToNull(ressourcenPosition.PlanzeitText)
                                .Item("Planzeit") = ressourcenPosition.Planzeit
                                .Item("Stueckzeit") = ressourcenPosition.Stueckzeit
                                .Item("Pufferzeittext") = EmptyStringToNull(ressourcenPosition.PufferzeitText)
                                .Item("Pufferzeit") = ressourcenPosition.Pufferzeit
                                .Item("UeberlappungZeittext") = EmptyStringToNull(ressourcenPosition.UeberlappungZeitText)
                                .Item("UeberlappungZeit") = ressourcenPosition.UeberlappungZeit
                                .Item("UeberlappungMenge") = ressourcenPosition.UeberlappungMenge
                                .Item("Preis") = ressourcenPosition.Preis
                                .Item("Lagermengeneinheit") = EmptyStringToNull(ressourcenPosition.Lagermengeneinheit)
                                .Item("Lagerort") = EmptyStringToNull(LagerHelper.GetLagerkennung(mandant, ressourcenPosition.PlatzHandle))
                                .Item("Transportzeittext") = EmptyStringToNull(ressourcenPosition.TransportzeitText)
                                .Item("Transportzeit") = ressourcenPosition.Transportzeit
                                .Item("AusfuehrungsArtAG") = EmptyStringToNull(ressourcenPosition.AusfuehrungsArtArbeitsgang)
                                .Item("PositionExtern") = ConversionHelper.ToInt32(ressourcenPosition.PositionExtern)
                                .Item("PositionExternAnzeige") = EmptyStringToNull(ressourcenPosition.PositionExternAnzeige)
                                .Item("Materialteileart") = ressourcenPosition.Materialteileart
                                ' Links the position to its parent: 0 at the top level, and the
                                ' parent position's ID inside a nested call.
                                .Item("VorPosID") = pos
                                .Item("AuspraegungID") = ressourcenPosition.AuspraegungsHandle
                                .Item("PlatzID") = ressourcenPosition.PlatzHandle

                                ' NachfolgerID gets the next header ID, which is exactly the ID
                                ' the nested call assigns first, because that call increments
                                ' _ressourcenHandle before use. This position row stays open and
                                ' is only saved after the nested call has written its own rows.
                                ' The row's computed Sollmenge becomes the sub-list's target
                                ' quantity, and kopfId plus this position's ID become its
                                ' Verursacher links.
                                If (aufloesung AndAlso ressourcenPosition.IstRessourcenliste) Then
                                    .Item("NachfolgerID") = _ressourcenHandle + 1
                                    ' Indent is raised only around the nested call, so siblings
                                    ' that follow are written at this level again.
                                    _indent = CShort(_indent + 1)
                                    RessourcenStrukturenToTempTable(mandant, ressourcenPosition.RessourceNummer, ressourcenPosition.PositionVariante, _
                                    ConversionHelper.ToDecimal(.Item("Sollmenge")), kopfId, _ressourcenPositionsHandle, False, typ, True, ressourcenPosition.AuspraegungsHandle)
                                    _indent = CShort(_indent - 1)
                                End If
                                .Item("PositionCad") = ressourcenPosition.PositionCad
                                .Item("Anzahl") = ressourcenPosition.Anzahl
                                .Item("Dim1") = ressourcenPosition.Dim1
                                .Item("Dim2") = ressourcenPosition.Dim2
                                .Item("Dim3") = ressourcenPosition.Dim3
                                .Item("FormelId") = ressourcenPosition.FormelHandle
                                .Update()
                            End With

                            ' Work-step entries of this position are linked through aktuellePosId,
                            ' not the shared counter, which the recursion may have moved on.
                            For y = 0 To ressourcenPosition.ArbeitsgangPositionen.Count - 1
                                ressourcenPositionArbeitsgang = ressourcenPosition.ArbeitsgangPositionen(y)
                                With recordsetArbeitsgang
                                    .AddNew()
                                    .Item("ConnID") = mandant.MultiUserServiceMain.ConnectionId
                                    .Item("Mandant") = mandant.Id
                                    .Item("BelAGPosId") = ressourcenPositionArbeitsgang.BelegArbeitsgangPositionsHandle
                                    .Item("PosID") = aktuellePosId
                                    .Item("Position") = ressourcenPositionArbeitsgang.Position
                                    .Item("RessourceTypAg") = ressourcenPositionArbeitsgang.RessourceTypAG
                                    .Item("RessourceNummerAg") = EmptyStringToNull(ressourcenPositionArbeitsgang.RessourceNummerAG)
                                    .Item("Matchcode") = EmptyStringToNull(ressourcenPositionArbeitsgang.RessourceMatchcodeAG)
                                    .Update()
                                End With
                            Next
                        Next

                    End Using
                End Using
            End Using

        Catch
            ' Any failure, including a missing mandant or an error in a nested call, surfaces as
            ' one OfficeLineException. Rows inserted before the failure are not removed here.
            Throw New OfficeLineException(My.Resources.FehlerSchreibenRessourcenTemp)
        End Try
    End Sub

    ''' <summary>
    ''' Matches over all Auspraegungen and uses the reference date from the user configuration.
    ''' </summary>
    Public Shared Function VarianteMenge(ByVal mandant As Mandant, _
       ByVal artikelnummer As String, _
       ByVal menge As Decimal) As String

        Return VarianteMenge(mandant, artikelnummer, menge, 0, False)
    End Function

    ''' <summary>
    ''' The reference date comes from the current user's configuration entry "Abf"/"KHKDate". An
    ''' empty or unparseable value falls back to Today, and the call then continues with the
    ''' date-taking overload.
    ''' </summary>
    Public Shared Function VarianteMenge(ByVal mandant As Mandant, _
      ByVal artikelnummer As String, _
      ByVal menge As Decimal, _
      ByVal auspraegungsHandle As Integer, _
      ByVal useAuspraegungsHandle As Boolean) As String
        Dim datumConfig As String = String.Empty
        Dim datumVorbelegung As Date
        datumConfig = ConversionHelper.ToString(ConfigurationAccess.CurrentUserConfig.QueryValue("Abf", "KHKDate", String.Empty))
        If datumConfig = String.Empty Then
            datumVorbelegung = Today
        Else
            If IsDate(datumConfig) Then
                datumVorbelegung = ConversionHelper.ToDateTime(datumConfig)
            Else
                datumVorbelegung = Today
            End If
        End If

        Return VarianteMenge(mandant, artikelnummer, menge, datumVorbelegung, auspraegungsHandle, useAuspraegungsHandle)

    End Function

    ''' <summary>
    ''' Funktion neuer Aufruf mit Datumsparameter
    ''' </summary>
    ''' <param name="mandant">Mandantenobjekt</param>
    ''' <param name="artikelnummer">Artikelnummer</param>
    ''' <param name="menge">Menge</param>
    ''' <param name="datum">Datum</param>
    ''' <returns>Variante</returns>
    Public Shared Function VarianteMenge(ByVal mandant As Mandant, _
                                         ByVal artikelnummer As String, _
                                         ByVal menge As Decimal, _
                                         ByVal datum As DateTime, _
                                         ByVal auspraegungsHandle As Integer, _
                                         ByVal useAuspraegungsHandle As Boolean _
                                         ) As String

        ' Picks the header variant whose quantity range and date range both contain the given
        ' values, ignoring Status 'U' and 'E'. A matching variant with Status 'S' wins at once;
        ' otherwise the first match in numeric order is kept. For example, with quantity 50,
        ' variant 1 (0 to 100, not 'S') is stored first and variant 2 (10 to 60, Status 'S') then
        ' replaces it, giving "2". With quantity 150 and both upper bounds set, nothing matches
        ' and the result is "".
        Dim returnValue As String
        Dim status As String = String.Empty
        Dim mengeBoolean, datumBoolean As Boolean
        Dim isFirst As Boolean = False
        Dim sql As New System.Text.StringBuilder(128)
        sql.Append("SELECT VonMenge, BisMenge, VonDatum, BisDatum, Variante, Status ")
        sql.Append("FROM KHKPpsRessourcenkopf WITH(ReadUncommitted) WHERE Mandant = ")
        sql.Append(mandant.Id)
        sql.Append(" AND Artikelnummer=")
        sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString(artikelnummer))
        If useAuspraegungsHandle Then
            sql.Append(" AND AuspraegungID=")
            sql.Append(auspraegungsHandle)
        End If

        ' This first query has no status filter. It only records whether the article has any
        ' header at all, which later separates "" (headers exist, none fits) from "0" (no
        ' headers).
        Using reader As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sql.ToString())
            If reader.HasRows Then
                isFirst = True
            End If
        End Using

        ' Appended after the first query, so the same builder now also drops 'U'/'E' rows and
        ' sorts numerically by variant.
        sql.Append(" AND Status <> 'U' AND Status <> 'E'")
        sql.Append(" ORDER BY Artikelnummer, CONVERT(integer, Variante)")

        Using reader As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sql.ToString())
            While reader.Read()
                mengeBoolean = False
                datumBoolean = False

                ' The quantity fits when it is at least VonMenge and either at most BisMenge or
                ' BisMenge is empty, so an empty BisMenge leaves the range open upward.
                If (menge >= reader.GetDecimal("VonMenge")) Then

                    If (menge <= reader.GetDecimal("BisMenge") OrElse Info.IsNullOrEmpty(reader("BisMenge"))) Then
                        mengeBoolean = True
                    End If

                End If

                ' An empty VonDatum or BisDatum leaves that side of the date range open; bounds
                ' are inclusive.
                If Info.IsNullOrEmpty(reader("VonDatum")) OrElse datum >= reader.GetDateTime("VonDatum") Then
                    If Info.IsNullOrEmpty(reader("BisDatum")) OrElse datum <= reader.GetDateTime("BisDatum") Then
                        datumBoolean = True
                    End If

                End If

                If (mengeBoolean) Then
                    If datumBoolean Then
                        ' An 'S' row ends the search immediately. A non-'S' row is kept only if no
                        ' earlier row was kept, so later non-'S' matches never replace the first
                        ' one.
                        If reader.GetString("Status") = "S" Then
                            status = reader.GetString("Variante")
                            Exit While
                        ElseIf status = String.Empty Then
                            status = reader.GetString("Variante")
                        End If
                    End If
                End If

            End While
        End Using

        ' Result order: a matched variant, then "" when the article has headers but none fits,
        ' then "0" when it has no header at all.
        If status <> String.Empty Then
            returnValue = status
        ElseIf isFirst Then
            returnValue = String.Empty
        Else
            returnValue = "0"
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Ermittelt alle Varianten der Ressourcenliste eines Artikels.
    ''' </summary>
    ''' <param name="mandant">
    '''   Mandantenobjekt.
    ''' </param>
    ''' <param name="artikelnummer">
    '''   Artikelnummer.
    ''' </param>
    ''' <param name="auspraegungsHandle">
    '''    Auspraegung.
    ''' </param>
    ''' <returns>
    '''   opt: - Semikolonseparierte ArtikelVarianten Liste
    '''        - eine leerer String, wenn "mandant = null"
    ''' </returns>
    Public Shared Function VariantenAlle(ByVal mandant As Mandant, _
      ByVal artikelnummer As String, _
      ByVal auspraegungsHandle As Integer, _
      ByVal istGueltig As Boolean) As String

        ' Returns the variant numbers of one Auspraegung in numeric order, joined with semicolons;
        ' for example, rows 1, 2 and 5 give "1;2;5". The result stays empty when mandant is
        ' Nothing or no row exists. With istGueltig, variants with Status 'U' or 'E' are left out.
        VariantenAlle = String.Empty
        Try
            If mandant Is Nothing Then Exit Function
            Dim sql As New System.Text.StringBuilder(128)

            sql.Append("SELECT Variante FROM KHKPpsRessourcenkopf WITH(ReadUncommitted) WHERE Mandant = ")
            sql.Append(mandant.Id)
            sql.Append(" AND Artikelnummer = ")
            sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString(artikelnummer))
            sql.Append(" AND AuspraegungID = ")
            sql.Append(auspraegungsHandle)
            If istGueltig Then sql.Append(" AND Status <> 'U' AND Status<> 'E'")
            sql.Append(" ORDER BY Convert(INTEGER,Variante)")
            Using reader As Renlarex.OfficeLine.Data.IGenericReader = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql.ToString).ExecuteReader()
                ' The builder is reused as the result buffer once the query text has been handed
                ' to the command.
                sql = New System.Text.StringBuilder(512)
                Do While reader.Read
                    sql.Append(reader.GetString("Variante"))
                    sql.Append(";")
                Loop
                ' Drops the trailing separator. When nothing was read the length is 0 and the
                ' empty default remains.
                If sql.Length > 0 Then VariantenAlle = sql.ToString.Left(sql.Length - 1)
            End Using
        Catch ex As Exception
            Throw New OfficeLineException(My.Resources.FehlerSetzenVarianteAlle)
        End Try
    End Function

    ''' <summary>
    ''' Ermittelt, ob Ressource für den übergebenen Mandanten und Ressourcentyp 
    ''' eine Ressourcenliste ist. Sollte dies der Fall sein, kann die 
    ''' Ressourcenliste weiter benützt werden.
    ''' </summary>
    ''' <param name="mandant">
    '''  Mandant Objekt.
    ''' </param>
    ''' <param name="ressourceTyp">
    '''  Ressourcentyp.
    ''' </param>
    ''' <param name="ressourceNummer">
    '''  Ressourcennummer. 
    ''' </param>
    ''' <returns>
    ''' true   : Datensatz gefunden.
    ''' false  : Datensatz nicht gefunden.
    ''' </returns>
    Public Shared Function IstRessourcenliste(mandant As Mandant, ressourceTyp As String, ressourceNummer As String) As Boolean

        ' Passing "0" as the variant and False for both flags means any variant and any
        ' Auspraegung count, and the article flags are not checked.
        Return IstRessourcenliste(mandant, ressourceTyp, ressourceNummer, "0", 0, False, False)

    End Function

    ''' <summary>
    ''' Ermittelt, ob Ressource für den übergebenen Mandanten und Ressourcentyp 
    ''' eine Ressourcenliste ist. Sollte dies der Fall sein, kann die 
    ''' Ressourcenliste weiter benützt werden.
    ''' </summary>
    ''' <param name="mandant">
    '''  Mandant Objekt.
    ''' </param>
    ''' <param name="ressourceTyp">
    '''  Ressourcentyp.
    ''' </param>
    ''' <param name="ressourceNummer">
    '''  Ressourcennummer. 
    ''' </param>
    ''' <param name="variante">
    '''  Variante
    ''' </param>
    ''' <returns>
    ''' true   : Datensatz gefunden.
    ''' false  : Datensatz nicht gefunden.
    ''' </returns>
    Public Shared Function IstRessourcenliste(mandant As Mandant, ressourceTyp As String, ressourceNummer As String, variante As String) As Boolean

        ' Filters by variant only, with no Auspraegung filter and no article-flag check.
        Return IstRessourcenliste(mandant, ressourceTyp, ressourceNummer, variante, 0, False, False)

    End Function

    ''' <summary>
    ''' Ermittelt, ob Ressource für den übergebenen Mandanten und Ressourcentyp 
    ''' eine Ressourcenliste ist. Sollte dies der Fall sein, kann die 
    ''' Ressourcenliste weiter benützt werden.
    ''' </summary>
    ''' <param name="mandant">
    '''  Mandant Objekt.
    ''' </param>
    ''' <param name="ressourceTyp">
    '''  Ressourcentyp.
    ''' </param>
    ''' <param name="ressourceNummer">
    '''  Ressourcennummer. 
    ''' </param>
    ''' <returns>
    ''' true   : Datensatz gefunden.
    ''' false  : Datensatz nicht gefunden.
    ''' </returns>
    Public Shared Function IstRessourcenliste(mandant As Mandant, ressourceTyp As String, ressourceNummer As String, auspraegungsHandle As Integer, useAuspraegungsHandle As Boolean) As Boolean

        ' Any variant matches, while the Auspraegung filter is applied only if
        ' useAuspraegungsHandle is True.
        Return IstRessourcenliste(mandant, ressourceTyp, ressourceNummer, "0", auspraegungsHandle, useAuspraegungsHandle, False)

    End Function


    ''' <summary>
    ''' Ermittelt, ob Ressource für den übergebenen Mandanten und Ressourcentyp 
    ''' eine Ressourcenliste ist. Sollte dies der Fall sein, kann die 
    ''' Ressourcenliste weiter benützt werden.
    ''' </summary>
    ''' <param name="mandant">
    '''  Mandant Objekt.
    ''' </param>
    ''' <param name="ressourceTyp">
    '''  Ressourcentyp.
    ''' </param>
    ''' <param name="ressourceNummer">
    '''  Ressourcennummer. 
    ''' </param>
    ''' <param name="variante">
    ''' Variante
    ''' </param>
    ''' <param name="useAuspraegungsHandle">
    ''' Kopf: Auspraegung
    ''' </param>
    ''' <param name="checkArtikelIstFertigungsartikel">
    ''' <para>Überprüfen, ob: "IstFertigungsArtikel" und "IstUnterbaugruppe" gesetzt sind</para></param>
    ''' <returns>
    ''' true   : Datensatz gefunden.
    ''' false  : Datensatz nicht gefunden.
    ''' </returns>
    Public Shared Function IstRessourcenliste(mandant As Mandant, _
                                                 ressourceTyp As String, _
                                                 ressourceNummer As String, _
                                                 variante As String, _
                                                 auspraegungsHandle As Integer, _
                                                 useAuspraegungsHandle As Boolean, _
                                                 checkArtikelIstFertigungsartikel As Boolean _
                                                ) As Boolean

        ' Only material resources ('MA') can be resource lists. Every other type returns False
        ' without touching the database.
        If ressourceTyp <> "MA" Then Return False

        Dim istListe As Boolean

        Try

            If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

            Dim sql As New System.Text.StringBuilder(256)

            ' Finds position rows of the resource article, joined to its header and to the article
            ' master by mandant and article number, so a hit means the resource has a list with
            ' positions.
            sql.Append("SELECT Pos.Artikelnummer, ART.IstFertigungsartikel, ART.IstUnterbaugruppe ")
            sql.Append(" FROM KHKPpsRessourcenpositionen AS Pos WITH(ReadUncommitted)")
            sql.Append(" INNER JOIN KHKPpsRessourcenKopf AS Kopf WITH(ReadUncommitted) ON Pos.Mandant = Kopf.Mandant AND Pos.Artikelnummer = Kopf.Artikelnummer ")
            sql.Append("INNER JOIN KHKArtikel AS ART WITH(READUNCOMMITTED) ON Kopf.Artikelnummer=ART.Artikelnummer AND Kopf.Mandant=ART.Mandant ")
            sql.Append("WHERE Pos.Mandant = ")
            sql.Append(mandant.Id)
            sql.Append(" AND Pos.Artikelnummer = ")
            sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString(ressourceNummer))

            'Wenn es eine Position mit dieser Variante vorhanden ist
            If variante <> "0" AndAlso Not String.IsNullOrEmpty(variante) Then
                ' Overloads without a variant pass "0", which, like an empty or Nothing value,
                ' skips this filter so any variant matches.
                sql.Append(" AND Pos.Variante = ")
                sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString(variante))
            End If

            If useAuspraegungsHandle Then
                ' This filter applies to the header's Auspraegung, not the position's.
                sql.Append(" AND Kopf.AuspraegungID = ")
                sql.Append(auspraegungsHandle)
            End If

            Using reader As IGenericReader = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql.ToString()).ExecuteReader()
                ' Only the first returned row is inspected. With the check flag, it counts as a
                ' list only when both IstFertigungsartikel and IstUnterbaugruppe are non-zero
                ' there.
                If reader.Read Then

                    istListe = True

                    If checkArtikelIstFertigungsartikel AndAlso (reader.GetInt16("IstFertigungsartikel") = 0 Or reader.GetInt16("IstUnterbaugruppe") = 0) Then
                        istListe = False
                    End If

                End If
            End Using


        Catch ex As Exception
            ' Unlike the other methods, the original exception text is appended to the resource
            ' message.
            Throw New OfficeLineException(My.Resources.FehlerIstRessourcenliste + " " + ex.Message)
        End Try

        Return istListe
    End Function

    Public Shared Function ZirkelbezugPruefen(ByVal mandant As Mandant, _
       ByVal artikelnummerKopf As String, _
       ByVal auspraegungHandleKopf As Integer, _
       ByVal ressourceNummerToCheck As String, _
       ByVal auspraegungHandleToCheck As Integer, _
       ByVal varianteToCheck As String) As Boolean
        ' Passing an empty header variant makes the lookup use varianteToCheck, as described in
        ' the branch below.
        Return ZirkelbezugPruefen(mandant, artikelnummerKopf, auspraegungHandleKopf, String.Empty, ressourceNummerToCheck, auspraegungHandleToCheck, varianteToCheck)
    End Function

    Public Shared Function ZirkelbezugPruefen(ByVal mandant As Mandant, _
        ByVal artikelnummerKopf As String, _
        ByVal auspraegungHandleKopf As Integer, _
        ByVal varianteKopf As String, _
        ByVal ressourceNummerToCheck As String, _
        ByVal auspraegungHandleToCheck As Integer, _
        ByVal varianteToCheck As String) As Boolean
        ' Returns True when adding ressourceNummerToCheck to the head article's list would close a
        ' loop. It walks upward through every list that uses the head article as an 'MA' resource
        ' and recurses from each such list until the checked article appears. For example, if list
        ' A contains B and B is the head while A is being added, the query for positions using B
        ' returns A, which equals the checked article, so the result is True.
        Try

            If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

            'Kopfartikel ist Ressource. Bezug zum Start
            If artikelnummerKopf = ressourceNummerToCheck AndAlso auspraegungHandleKopf = auspraegungHandleToCheck Then

                ' A resource that is the head article itself, with the same Auspraegung, is a loop
                ' with no database lookup.
                Return True

            End If

            Dim sqlString As String
            ' Each row is a list (Artikelnummer, AuspraegungIDKopf) that contains the head article
            ' with the given variant and Auspraegung as a material position.
            sqlString = _
            "SELECT Artikelnummer, AuspraegungIDKopf, Variante FROM KHKPpsRessourcenPositionen WITH(ReadUncommitted)" + _
            " WHERE Mandant = @mandantId " + _
            " AND Ressourcetyp = 'MA'" + _
            " AND Ressourcenummer = @artikelnummerKopf " + _
            " AND Variante = @variante" + _
            " AND AuspraegungID = @auspraegungHandleKopf"

            Dim command As Renlarex.OfficeLine.Data.IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString)
            With command
                .AppendInParameter("mandantId", GetType(Short), mandant.Id)
                .AppendInParameter("artikelnummerKopf", GetType(String), artikelnummerKopf)
                If varianteKopf Is Nothing OrElse varianteKopf = String.Empty Then
                    ' VarianteKopf (Sprich nicht Sammelliste)
                    ' Da beim Bearbeiten der Variante jedoch schon vor dem Header speichern aufgerufen wird
                    ' In 1-05 VarianteUebertragen, wird hier die neue Variante im varianteToCheck zurückgegeben
                    .AppendInParameter("variante", GetType(String), varianteToCheck)
                Else
                    ' Variante aus dem Header
                    .AppendInParameter("variante", GetType(String), varianteKopf)
                End If

                .AppendInParameter("auspraegungHandleKopf", GetType(Integer), auspraegungHandleKopf)
            End With
            ' Rows are read one by one, and each non-matching row starts a recursive check with
            ' that list as the new head and its row variant. The first hit returns True, and False
            ' comes back only once every branch is exhausted.
            Using dr As IGenericReader = command.ExecuteReader(GenericReaderBehaviour.CloseConnection)
                'wenn der Kopfartikel als Ressource einer Position verwendet wird und diese die dieselbe Auspragung und Artikelnummer, wie die zu prüfende Ressource hat, wird ein Zirkelbezug verhindert
                While dr.Read
                    If dr.GetString("Artikelnummer") = ressourceNummerToCheck AndAlso dr.GetInt32("AuspraegungIDKopf") = auspraegungHandleToCheck AndAlso dr.GetString("Variante") = varianteToCheck Then
                        Return True
                        'Positionsressourcen in seine Ressource prüfen
                    ElseIf ZirkelbezugPruefen(mandant, dr.GetString("Artikelnummer"), dr.GetInt32("AuspraegungIDKopf"), dr.GetString("Variante"), ressourceNummerToCheck, auspraegungHandleToCheck, varianteToCheck) Then
                        ' The recursive call passes a non-empty varianteKopf, so deeper levels
                        ' query with the row's variant rather than varianteToCheck.
                        Return True
                    End If
                End While
            End Using

            Return False

        Catch
            Throw New OfficeLineException(My.Resources.FehlerPruefenZirkelbezug)
        End Try
    End Function

    ''' <summary>
    ''' Berechnung des Gewichtes einer Ressourcenliste
    ''' </summary>
    ''' <param name="calculateRecursive">True, wenn ein Teil oder Unterbaugruppe ihr eigenes Gewicht nicht haben sondern eine Ressourcenliste ist</param>
    ''' <returns>Gesamtgewicht der Ressourcenliste</returns>
    Public Shared Function ArtikelGewichtRechnen(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal calculateRecursive As Boolean) As Decimal

        ' Sums the weights of the 'MA' and 'VS' positions stored in the temp positions table for
        ' this connection and article, so RessourcenStrukturenToTempTable must have filled it
        ' first. 'VS' weights are subtracted and all others added. When calculateRecursive is set,
        ' a position expanded into a sub-list (NachfolgerID > 0) takes that sub-list's computed
        ' total instead of the stored article weight.
        Try

            If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

            ' Column Artikelnummer in the temp positions holds the header article, so this selects
            ' the direct positions of that list.
            Dim sql As New System.Text.StringBuilder(256)
            sql.Append("SELECT ID, NachfolgerID, Ressourcetyp, Ressourcenummer,")
            sql.Append(" Menge, IstEinmalmenge, umrechnungsfaktor,")
            sql.Append(" AuspraegungID")
            sql.Append(" FROM tKHKPpsRessourcenpositionen")

            sql.Append(" WHERE ConnID = ")
            sql.Append(mandant.MultiUserServiceMain.ConnectionId)
            sql.Append(" AND Mandant = ")
            sql.Append(mandant.Id)
            sql.Append(" AND Artikelnummer = ")
            sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString(artikelnummer))
            sql.Append(" AND Ressourcetyp IN (")
            sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString("MA"))
            sql.Append(",")
            sql.Append(Renlarex.Core.Tools.SqlStrings.ToSqlString("VS"))
            sql.Append(")")

            Dim gewicht As Decimal
            Using dr As IGenericReader = mandant.MainDevice.GenericConnection.ExecuteReader(sql.ToString())
                While dr.Read
                    'Gewicht des Artikels
                    Dim gesamtGewichtPosition As Decimal = 0 'Gewicht für eine Zeile berechnen, nachher addieren oder subtrahieren
                    Dim gewichtPosition As Decimal = 0

                    'Erste Position sollte nicht berücksichtigt werden, weil wir in einer Unterbaugruppe sind, 
                    'deswegen prüfen wir ob Nachfolger da ist
                    If calculateRecursive And dr.GetInt32("NachfolgerID") > 0 Then
                        'Gewicht der Artikel Positionen  ermitteln (mit Menge umrechnen)
                        gesamtGewichtPosition = ArtikelGewichtRechnen(mandant, dr.GetString("Ressourcenummer"), calculateRecursive)
                        'Position
                        gewichtPosition = gesamtGewichtPosition * BasicFunctions.Sollmenge(dr.GetDecimal("Menge"), 1, dr.GetDecimal("Umrechnungsfaktor"), dr.GetDBBoolean("IstEinmalmenge"))

                    Else
                        'Gewicht der Artikel Positionen  ermitteln (mit Menge umrechnen)
                        gewichtPosition = ConversionHelper.ToDecimal(mandant.MainDevice.Lookup.GetValue("Gewicht", "KHKArtikelVarianten", "Mandant = " & CInt(mandant.Id) & " AND Artikelnummer = " & SqlStrings.ToSqlString(dr.GetString("Ressourcenummer")) & " AND AuspraegungID = " & dr.GetInt32("AuspraegungID"), 0))
                        ' The stored variant weight is multiplied by the article's LME conversion
                        ' factor and then by the position quantity from BasicFunctions.Sollmenge
                        ' with base quantity 1. For example, weight 2 with factor 1 and a quantity
                        ' result of 3 gives 6.
                        Dim umFaktor As Decimal = ConversionHelper.ToDecimal(mandant.MainDevice.Lookup.GetValue("UmrechnungsfaktorLME", "KHKArtikel", "Mandant = " & CInt(mandant.Id) & " AND Artikelnummer = " & SqlStrings.ToSqlString(dr.GetString("Ressourcenummer")), 0))
                        ' A missing or empty conversion factor counts as 1, so the stored weight
                        ' is used unchanged.
                        If Info.IsNullOrEmpty(umFaktor) Then umFaktor = 1
                        gewichtPosition = gewichtPosition * umFaktor
                        'Positionsmenge aus der Ressourcenliste und Artikelmenge von der Ressourcenliste
                        gewichtPosition = gewichtPosition * BasicFunctions.Sollmenge(dr.GetDecimal("Menge"), 1, dr.GetDecimal("Umrechnungsfaktor"), dr.GetDBBoolean("IstEinmalmenge"))
                    End If
                    '
                    'Ressourcentyp kann 'VS' sein
                    If dr.GetString("Ressourcetyp") <> "VS" Then
                        ' The position's weight is added for 'MA' rows and subtracted for 'VS'
                        ' rows, so a list with material 6 and VS 1 totals 5.
                        gewicht += gewichtPosition
                    Else
                        gewicht -= gewichtPosition
                    End If
                End While
            End Using
            ' With no matching temp rows, the loop never runs and the result is 0.
            Return gewicht
        Catch
            Throw New OfficeLineException(My.Resources.FehlerArtikelgewichtRechnen)
        End Try

    End Function

    ''' <summary>
    ''' Aktualisieren des Gewichtes des Artikels ohne Ausprägung
    ''' </summary>
    Public Shared Sub ArtikelGewichtUpdate(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal gewicht As Decimal)
        ' Writes to the variant row with AuspraegungID 0.
        Call ArtikelGewichtUpdate(mandant, artikelnummer, gewicht, 0)
    End Sub


    ''' <summary>
    ''' Aktualisieren des Gewichtes des Artikel in die Artikelvarianten
    ''' </summary>
    Public Shared Sub ArtikelGewichtUpdate(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal gewicht As Decimal, auspraegungsHandle As Integer)
        ' Divides the total by the article's LME conversion factor before storing it, reversing
        ' the multiplication done in ArtikelGewichtRechnen. A factor of 0 counts as 1.
        Try

            If mandant Is Nothing Then Throw New ArgumentNullException("mandant")

            Dim umFaktor As Decimal = Decimal.Zero
            umFaktor = mandant.MainDevice.Lookup.GetDecimal("UmrechnungsfaktorLME", "KHKArtikel", "Mandant = " & CInt(mandant.Id) & " AND Artikelnummer = " & SqlStrings.ToSqlString(artikelnummer))
            If umFaktor = Decimal.Zero Then umFaktor = 1
            ' Example: a total of 12 with factor 4 stores 3.
            gewicht /= umFaktor

            Dim sql As New System.Text.StringBuilder(128)
            sql.Append("UPDATE KHKArtikelVarianten SET Gewicht = ")
            ' Str formats with a period as the decimal separator regardless of the current
            ' culture, so the number is valid in the SQL text.
            sql.Append(Str(gewicht))
            sql.Append(" WHERE Mandant = ")
            sql.Append(mandant.Id)
            sql.Append(" AND Artikelnummer = ")
            sql.Append(SqlStrings.ToSqlString(artikelnummer))
            sql.Append(" AND AuspraegungID = " & auspraegungsHandle)
            mandant.MainDevice.GenericConnection.ExecuteNonQuery(sql.ToString)
        Catch
            Throw New OfficeLineException(My.Resources.FehlerArtikelgewichtSpeichern)
        End Try
    End Sub

#End Region

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Deletes the rows of this connection from the three temp tables, in header, position and
    ''' work-step order. Each statement is limited to this ConnID, so rows of other sessions stay in
    ''' place.
    ''' </summary>
    Private Shared Sub TemporaereDatenLoeschen(ByVal mandant As Mandant)
        Dim sqlString As String = String.Empty
        Try
            sqlString = "DELETE FROM tKHKPpsRessourcenkopf WHERE ConnID = " & mandant.MultiUserServiceMain.ConnectionId
            mandant.MainDevice.GenericConnection.ExecuteNonQuery(sqlString, True)
            sqlString = "DELETE FROM tKHKPpsRessourcenPositionen WHERE ConnID = " & mandant.MultiUserServiceMain.ConnectionId
            mandant.MainDevice.GenericConnection.ExecuteNonQuery(sqlString, True)
            sqlString = "DELETE FROM tKHKPpsRessourcenAGPositionen WHERE ConnID = " & mandant.MultiUserServiceMain.ConnectionId
            mandant.MainDevice.GenericConnection.ExecuteNonQuery(sqlString, True)
        Catch
            Throw New OfficeLineException(My.Resources.FehlerTempDatenLoeschen)
        End Try
    End Sub

#End Region

End Class
