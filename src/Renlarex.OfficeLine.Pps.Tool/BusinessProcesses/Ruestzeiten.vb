' Business process that fills the "Wert" column of each incoming row with setup time in hours for
' the period number in its "Zeitraum" column. GetData hands the rows to GetApplicationData, which
' first reads the time unit of the configured "Periode" time axis, then turns each period into a
' start and end date through Mandant.PeriodenManager and asks GetRuestZeit for the summed
' duration. The rows are changed in place and returned. There is no total line, and Prepare and
' ValidateResult do nothing.
Imports Renlarex.OfficeLine.Shared.RealTimeData
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Core
Imports Renlarex.OfficeLine.Shared.RealTimeData.PlaceholderHandler
Imports Renlarex.OfficeLine.Shared.RealTimeData.PlaceholderHandler.Zeitachse
Imports Renlarex.Core.Tools

Namespace BusinessProcesses
    Public Class Ruestzeiten
        Inherits OfficeLine.Shared.RealTimeData.BusinessProcesses.BusinessProcessBase

        Private _zeiteinheit As Zeiteinheit
        Private _zeitachse As WhereClauseExpression

        Private Function GetApplicationData(ByVal applicationData As RowSet) As RowSet
            Dim periode As Int32 = 0
            Dim zeitraumStart As DateTime = DateTime.MinValue
            Dim zeitraumEnde As DateTime = DateTime.MinValue

            ' Must run before the loop, because converting a period into dates depends on the
            ' configured time unit.
            InitZeiteinheit()

            For Each row As Common.Row In applicationData
                periode = Convert.ToInt32(row.Item("Zeitraum"))

                Select Case _zeitachse.Zeiteinheit
                    Case Zeiteinheit.Tag
                        ' Day unit: the period itself maps directly to its first and last date.
                        zeitraumStart = Mandant.PeriodenManager.Perioden.Periode2DateFirst(periode)
                        zeitraumEnde = Mandant.PeriodenManager.Perioden.Periode2DateLast(periode)
                    Case Zeiteinheit.Monat
                        ' Month unit: the start is the first date of PeriodeFirst(periode).
                        zeitraumStart = Mandant.PeriodenManager.Perioden.Periode2DateFirst(Mandant.PeriodenManager.PeriodeFirst(periode))

                        ' The end key is periode * 1000 plus PeriodeCount(periode). For example,
                        ' periode 7 with a count of 12 gives key 7012, whose last date ends the
                        ' range.
                        zeitraumEnde = Mandant.PeriodenManager.Perioden.Periode2DateLast(periode * 1000 + Mandant.PeriodenManager.Perioden.PeriodeCount(periode))
                End Select
                row("Wert") = GetRuestZeit(zeitraumStart, zeitraumEnde)
            Next

            Return applicationData
        End Function

        ''' <summary>
        ''' Builds a fresh WhereClauseExpression with an empty parameter bag on each call and reads
        ''' the "Periode" entry of this process's ConfigurationId.
        ''' </summary>
        Private Sub InitZeiteinheit()
            _zeitachse = New WhereClauseExpression

            _zeitachse.parameterBag = New PlaceholderParameterBag()
            _zeitachse.Entry(ConfigurationId, "", "", "Periode")

            _zeiteinheit = _zeitachse.Zeiteinheit
        End Sub

        Private Function GetRuestZeit(ByVal zeitraumStart As DateTime, ByVal zeitraumEnde As DateTime) As Decimal
            Dim command As String = String.Empty

            ' Each booking is clipped to the range: its start is raised to zeitraumStart, and its
            ' end is cut to the day after zeitraumEnde, so the end date counts as a whole day.
            ' Only bookings with Typ 1 and IstRuesten -1 that start or end on a date inside the
            ' range are included. Example: a setup from 08:00 to 10:30 on a day in the range adds
            ' 9000 seconds.
            command = "SELECT Sum(datediff(SS,case when Datumzeitstart > " & DateTimeHelper.DateToAdo(zeitraumStart) & " then datumzeitstart else " & DateTimeHelper.DateToAdo(zeitraumStart) & " END, case when DatumZeitEnde< dateadd(day,1, " & DateTimeHelper.DateToAdo(zeitraumEnde) & ") then datumzeitende else dateadd(day,1," + DateTimeHelper.DateToAdo(zeitraumEnde) & ") END)) as Dauer " & _
                      "FROM KHKPpsRueckmeldungen WITH(Readuncommitted) " & _
                      "WHERE " & _
                      "Mandant = " & Mandant.Id & " AND " & _
                      "Typ = 1 AND " & _
                      "IstRuesten = -1 AND " & _
                      "((DatumZeitStart >= " & DateTimeHelper.DateToAdo(zeitraumStart) & " AND CAST(FLOOR(CAST(DatumZeitStart AS float)) AS datetime)<= " & DateTimeHelper.DateToAdo(zeitraumEnde) & ") OR " & _
                       "(DatumZeitEnde>= " & DateTimeHelper.DateToAdo(zeitraumStart) & " AND CAST(FLOOR(CAST(DatumZeitEnde AS float)) AS datetime)<= " & DateTimeHelper.DateToAdo(zeitraumEnde) & "))"

            Using reader As Data.IGenericReader = Mandant.MainDevice.GenericConnection.ExecuteReader(command, Data.GenericReaderBehaviour.NoLock)
                If reader.Read Then
                    ' VB's / divides as floating point, so 9000 seconds gives 2.5 hours rather
                    ' than a truncated 2.
                    Return ConversionHelper.ToDecimal(reader.GetInt32("Dauer") / 3600)
                End If
            End Using
            ' Fallback when the reader returns no row.
            Return 0
        End Function

        Protected Overrides Function GetData(ByVal rows As Common.RowSet) As Common.RowSet
            Return GetApplicationData(rows)
        End Function

        Protected Overrides Function GetTotalLine(ByVal originalData As Common.RowSet, ByVal handledData As Common.RowSet, ByVal totalLineData As Common.RowSet) As Common.Row
            ' No total line is produced for this process.
            Return Nothing
        End Function

        ''' <summary>Namen des Businessprocesses zuweisen</summary>
        Protected Overrides ReadOnly Property Name As String
            Get
                Return My.Resources.Ruestzeiten.ToString
            End Get
        End Property

        Protected Overrides Sub Prepare()
        End Sub

        Protected Overrides Sub ValidateResult(ByVal result As Renlarex.Shared.RealTimeData.Core.BusinessProcessResult)
        End Sub
    End Class
End Namespace
