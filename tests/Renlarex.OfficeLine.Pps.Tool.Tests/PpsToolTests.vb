Imports Renlarex.OfficeLine.Pps.Tool

''' <summary>
''' Covers external position numbers: building the display text, splitting it, renumbering and
''' sorting.
''' </summary>
Public Class PositionNummerierungTests

    ''' <summary>
    ''' The smallest BelegPositionBase that sets name, prefix, external number and position.
    ''' </summary>
    Private Class Pos
        Inherits BelegPositionBase

        Public Sub New(ByVal name As String, ByVal praefix As String, ByVal nummer As Integer, ByVal position As Integer)
            FremdfertigerBezeichnung = name
            PositionExternPraefix = praefix
            PositionExtern = nummer
            Me.Position = position
        End Sub
    End Class

    ''' <summary>
    ''' Joins name and position, for example "a10x1", so one string shows both the order and the
    ''' renumbering.
    ''' </summary>
    Private Shared Function Names(ByVal items As IEnumerable(Of Pos)) As String
        Return String.Join(",", items.Select(Function(p) p.FremdfertigerBezeichnung & p.Position))
    End Function

    <Fact>
    Public Sub AssembleCountsFromStartwertAndCapsAtLength()
        ' The prefix has spaces around it, and the display "A-10-X" shows them trimmed; length 2
        ' caps the number at 99.
        Dim n As New PositionNummerierung With {.PositionExternPraefix = " A ", .PositionExternTrennzeichen = "-", .PositionExternSuffix = "X",
                                                .PositionExternStartwert = 10, .PositionExternStep = 10, .PositionExternLaenge = 2}
        ' With True, each call adds the step: starting from 0 the first call gives the start value
        ' 10, and the next gives 20.
        n.PositionExternAssemble(True)
        Assert.Equal("A-10-X", n.PositionExternAnzeige)
        n.PositionExternAssemble(True)
        Assert.Equal("A-20-X", n.PositionExternAnzeige)

        ' 95 plus 10 is 105, which is longer than two digits, so the number is capped at 99.
        n.PositionExtern = 95
        n.PositionExternAssemble(True)
        Assert.Equal(99, n.PositionExtern)

        n.PositionExternPraefix = String.Empty
        ' With False no step is added and the number stays 99; an empty prefix drops its
        ' separator, giving "99-X".
        n.PositionExternAssemble(False)
        Assert.Equal("99-X", n.PositionExternAnzeige)
    End Sub

    <Fact>
    Public Sub SortOrdersByPrefixNumberThenPositionAndRenumbers()
        ' Sort order is prefix, then number, then position: a10x (A, 10, position 3) comes before
        ' a10y (A, 10, position 4), then a20, then b; afterwards positions are renumbered 1 to 4.
        Dim c As New BelegPositionenBaseCollection(Of Pos) From {
            New Pos("b", "B", 1, 1), New Pos("a20", "A", 20, 2), New Pos("a10y", "A", 10, 4), New Pos("a10x", "A", 10, 3)}

        Assert.True(c.Sort(Enumerationen.SortOrderType.Ascending))
        Assert.Equal("a10x1,a10y2,a203,b4", Names(c))

        ' Descending reverses the whole key, position ties included, so a10y comes before a10x.
        c.Sort(Enumerationen.SortOrderType.Descending)
        Assert.Equal("b1,a202,a10y3,a10x4", Names(c))
    End Sub

    <Fact>
    Public Sub RenumberGivesStepsAndReportsOverflow()
        Dim c As New BelegPositionenBaseCollection(Of Pos) From {New Pos("x", "", 0, 1), New Pos("y", "", 0, 2)}
        Dim n As New PositionNummerierung With {.PositionExternPraefix = "P", .PositionExternTrennzeichen = ".",
                                                .PositionExternStartwert = 10, .PositionExternStep = 5, .PositionExternLaenge = 2}

        ' Renumbering assigns start value 10 and then adds 5, giving "P.10" and "P.15", and copies
        ' the prefix onto each position.
        Assert.True(c.Renumber(n))
        Assert.Equal({"P.10", "P.15"}, c.Select(Function(p) p.PositionExternAnzeige).ToArray())
        Assert.Equal("P", c(1).PositionExternPraefix)

        n.PositionExternLaenge = 1
        ' With length 1 the largest number is 9, so 10 and 15 are both capped to 9 and Renumber
        ' reports False.
        Assert.False(c.Renumber(n))
        Assert.Equal({9, 9}, c.Select(Function(p) p.PositionExtern).ToArray())
    End Sub

    <Fact>
    Public Sub DisassembleSplitsDisplayAndRejectsTooLongParts()
        ' The settings give an empty prefix and suffix, "." as separator, start value and step of
        ' 10, automatic numbering of "0" and length 4.
        Dim m = InMemoryMandant.Create(New Dictionary(Of Integer, String) From {
            {Engine.PropertyIds.PpsPositionExternPraefix, ""}, {Engine.PropertyIds.PpsPositionExternSuffix, ""},
            {Engine.PropertyIds.PpsPositionExternStep, "10"}, {Engine.PropertyIds.PpsPositionExternStartwert, "10"},
            {Engine.PropertyIds.PpsPositionExternTrennzeichen, "."}, {Engine.PropertyIds.PpsPositionExternAuto, "0"},
            {Engine.PropertyIds.PpsPositionExternLaenge, "4"}})
        Dim p As New Pos("p", "", 0, 1) With {.PositionExternAnzeige = "A.10.X"}

        ' "A.10.X" splits at the separator into prefix, number and suffix, and the display text is
        ' kept.
        Assert.True(p.PositionExternDisassemble(m))
        Assert.Equal({"A", "10", "X", "A.10.X"}, {p.PositionExternPraefix, CStr(p.PositionExtern), p.PositionExternSuffix, p.PositionExternAnzeige})

        p.PositionExternAnzeige = "AB1234567.5"
        ' This text is rejected, and the prefix from the previous split is left as it was.
        Assert.False(p.PositionExternDisassemble(m))
        Assert.Equal("A", p.PositionExternPraefix)
    End Sub

End Class

Public Class BasicFunctionsTests

    <Fact>
    Public Sub CBool2ReadsNumbersTextsAndResourceYesNo()
        ' The test expects "-1", "Wahr" and "ja" to be true and "0", "Nein" and empty text to be
        ' false, while "FALSE" throws rather than parsing.
        Assert.True(BasicFunctions.CBool2("-1"))
        Assert.False(BasicFunctions.CBool2("0"))
        Assert.True(BasicFunctions.CBool2("Wahr"))
        Assert.True(BasicFunctions.CBool2("ja"))
        Assert.False(BasicFunctions.CBool2("Nein"))
        Assert.False(BasicFunctions.CBool2(String.Empty))
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() BasicFunctions.CBool2("FALSE"))
    End Sub

    <Fact>
    Public Sub SollmengeScalesByHeadQuantityUnlessOneOff()
        ' 2 × 50 / 10 = 10; with a zero third argument the division is skipped, giving 2 × 50 =
        ' 100; with True the 2 is returned unchanged.
        Assert.Equal(10D, BasicFunctions.Sollmenge(2D, 50D, 10D, False))
        Assert.Equal(100D, BasicFunctions.Sollmenge(2D, 50D, 0D, False))
        Assert.Equal(2D, BasicFunctions.Sollmenge(2D, 50D, 10D, True))
    End Sub

    <Fact>
    Public Sub RoundFixRoundsUpOrDownAtDecimals()
        ' A third argument of 1 rounds up (543.45 to 544, 12.3456 to 12.35), and 0 cuts off
        ' (12.3456 to 12.34).
        Assert.Equal(544D, BasicFunctions.RoundFix(543.45D, 0, 1))
        Assert.Equal(12.34D, BasicFunctions.RoundFix(12.3456D, 2, 0))
        Assert.Equal(12.35D, BasicFunctions.RoundFix(12.3456D, 2, 1))
    End Sub

    <Fact>
    Public Sub WerkzeugPreisMarksPerPieceCostsAsPieceDependent()
        Dim gesamtpreis As Decimal
        Dim stueckAbhaengig As Boolean
        For Each proStueck In {True, False}
            Dim m = SerienNummerTests.Mandant("", "", New HashSet(Of String), werkzeuge:=New List(Of Dictionary(Of String, Object)) From {
                New Dictionary(Of String, Object) From {{"KalkulatorischeKosten", 3D}, {"IstKalkKostenProStueck", proStueck}}})

            ' The unit price 3 comes back either way; the total is 3 × 20 = 60 only when costs are
            ' per piece, otherwise 3, and the flag mirrors the setting.
            Assert.Equal(3D, BasicFunctions.WerkzeugPreis(m, "W1", 20D, gesamtpreis, stueckAbhaengig))
            Assert.Equal(If(proStueck, 60D, 3D), gesamtpreis)
            Assert.Equal(proStueck, stueckAbhaengig)
        Next
    End Sub

End Class

Public Class ZeitKonvertierungTests

    <Fact>
    Public Sub TimeStringToTimeSpanAcceptsMidnightAsFullDay()
        ' "24:00" is accepted as a whole day, but nothing past it: "24:00:30" throws
        ' FormatException, and empty text throws ArgumentOutOfRangeException.
        Assert.Equal(New TimeSpan(24, 0, 0), ZeitKonvertierung.TimeStringToTimeSpan("24:00"))
        Assert.Equal(New TimeSpan(7, 30, 15), ZeitKonvertierung.TimeStringToTimeSpan("07:30:15"))
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() ZeitKonvertierung.TimeStringToTimeSpan(String.Empty))
        Assert.Throws(Of FormatException)(Sub() ZeitKonvertierung.TimeStringToTimeSpan("24:00:30"))
    End Sub

    <Fact>
    Public Sub ErsterMontagLiegtImJahr()
        ' When the year starts on a Monday, that day itself is returned; otherwise it is the first
        ' Monday after it, here the 5th.
        Assert.Equal(New Date(2024, 1, 1), ZeitKonvertierung.ErmittelnErsterMontagJahr(2024))
        Assert.Equal(New Date(2026, 1, 5), ZeitKonvertierung.ErmittelnErsterMontagJahr(2026))
    End Sub

End Class

Public Class ZeitKonvertierungMandantTests

    Private Shared Function Mandant(ByVal basis As String) As Engine.Mandant
        ' TextToTime reads the base from property 50750, TimeToText from PpsZeitformat.
        Return InMemoryMandant.Create(New Dictionary(Of Integer, String) From {
            {50750, basis}, {Engine.PropertyIds.PpsZeitformat, basis}, {Engine.PropertyIds.PpsZeitformatTrennzeichen, ","}})
    End Function

    <Fact>
    Public Sub DecimalBaseTextAndTimeRoundTrip()
        Dim m = Mandant("100")
        ' At base 100, "01,50,00" is 1 hour plus 50/100, or 1.5 hours, and TimeToText gives the
        ' same text back.
        Assert.Equal(1.5, ZeitKonvertierung.TextToTime("01,50,00", m))
        Assert.Equal("01,50,00", ZeitKonvertierung.TimeToText(1.5, m))
        ' With True the result is in seconds: 1.5 × 3600 = 5400.
        Assert.Equal(5400.0, ZeitKonvertierung.TextToTime("01,50,00", m, True))
        ' At base 100 a minute unit is 36 seconds: a full unit of seconds carries into the minutes, 100 units into the hours.
        Assert.Equal("02,00,00", ZeitKonvertierung.TimeToText(1.9999999, m))
        ' 150 seconds stay 150 seconds: four units of 36 and 6 left.
        Assert.Equal("00,04,06", ZeitKonvertierung.TimeTextFormat("00,00,150", m))
    End Sub

    <Fact>
    Public Sub MinuteBaseWithDaysSecondsAndMalformedText()
        Dim m = Mandant("60")
        ' 5400 seconds at base 60 give 1 hour and 30 minutes.
        Assert.Equal("01,30,00", ZeitKonvertierung.TimeToText(5400, m, True))
        ' 50 hours with days shown give 2 days and 2 hours.
        Assert.Equal("02,02,00,00", ZeitKonvertierung.TimeToText(50, m, False, True))
        ' "1,02,30,00" with days is 24 + 2 + 0.5 = 26.5 hours.
        Assert.Equal(26.5, ZeitKonvertierung.TextToTime("1,02,30,00", m, False, True))
        ' Text with only two parts gives 0 instead of an error.
        Assert.Equal(0.0, ZeitKonvertierung.TextToTime("01,30", m))
        ' Zero time gives empty text, not "00,00,00".
        Assert.Equal(String.Empty, ZeitKonvertierung.TimeToText(0, m))
        ' Empty text with no Mandant throws ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Sub() ZeitKonvertierung.TextToTime(String.Empty, Nothing))
    End Sub

End Class

Public Class BusinessProcessTests

    <Fact>
    Public Sub WorkInProgressStopsWithoutLicence()
        ' The only setting is the country, MandantLand "49".
        Dim process As New BusinessProcesses.WorkInProgress With {
            .Mandant = InMemoryMandant.Create(New Dictionary(Of Integer, String) From {{Engine.PropertyIds.MandantLand, "49"}})}

        ' Execute on an empty row set throws a BusinessProcessException whose Source is
        ' WorkInProgressCalculate and whose message is not empty.
        Dim ex = Assert.Throws(Of Global.Renlarex.Shared.RealTimeData.Core.BusinessProcessException)(
            Sub() process.Execute(New Global.Renlarex.Shared.RealTimeData.Common.RowSet()))
        Assert.Equal("WorkInProgressCalculate", ex.Source)
        Assert.False(String.IsNullOrEmpty(ex.Message))
    End Sub

End Class
