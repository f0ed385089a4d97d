Imports System.Reflection
Imports System.Threading
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Shared

Public Class SerienNummerTests

    ''' <summary>
    ''' The main device's connection: spSysTan counts up, the SELECT on the serial-number table
    ''' finds the numbers held in Vergeben, the one on the tools table reads Werkzeuge.
    ''' </summary>
    Private NotInheritable Class SerienNrConnection
        Inherits FakeConnection

        ''' <summary>
        ''' Serial numbers the serial-number SELECT reports as taken; any other number, including
        ''' one never bound, gets HasRows = False.
        ''' </summary>
        Public Vergeben As HashSet(Of String)
        ''' <summary>
        ''' Rows served to any reader whose SQL reads FROM KHKLagerplatzbuchungen; Mandant only
        ''' overwrites this list when a booking list is passed.
        ''' </summary>
        Public Buchungen As New List(Of Dictionary(Of String, Object))
        ''' <summary>
        ''' Rows served for the tools table; Mandant assigns it even when the argument is Nothing.
        ''' </summary>
        Public Werkzeuge As List(Of Dictionary(Of String, Object))

        ''' <summary>
        ''' Each command keeps its own text and its own last bound serial number in the closures, so
        ''' commands made from one connection do not see each other's parameters.
        ''' </summary>
        Public Overrides Function CreateCommand(commandType As GenericCommandType, commandText As String, useEnhancedTimeout As Boolean) As IGenericCommand
            Dim nummer As String = Nothing
            Return Fake(Of IGenericCommand)(
                Function(m, a)
                    Select Case m
                        Case "set_CommandText" : commandText = CStr(a(0))
                        Case "get_CommandText" : Return commandText
                        ' The value is taken from the last argument, so the match holds however
                        ' many arguments AppendInParameter gets between name and value.
                        Case "AppendInParameter" : If CStr(a(0)) = "Seriennummer" Then nummer = CStr(a(a.Length - 1))
                        Case "ExecuteReader"
                            ' The checks run in this order: booking rows, then tool rows; every
                            ' other reader answers only HasRows, which is True just when the SQL
                            ' names the serial-number table and the last bound number is in
                            ' Vergeben.
                            If commandText.Contains("FROM KHKLagerplatzbuchungen") Then Return Reader(Buchungen)
                            If commandText.Contains("FROM KHKPpsWerkzeuge") Then Return Reader(Werkzeuge)
                            Dim found As Boolean = commandText.Contains("FROM ELBELORLagerPlatzbuchungenSerienNr") AndAlso Vergeben.Contains(nummer)
                            Return Fake(Of IGenericReader)(Function(r, b) If(r = "get_HasRows", CObj(found), Nothing))
                    End Select
                    Return Nothing
                End Function)
        End Function
    End Class

    ''' <summary>
    ''' Read starts the index at -1, so the first Read moves to row 0, and Read returns False once
    ''' past the last row. Every typed getter returns the current row's value for the column named
    ''' by its first argument, without conversion. An empty list gives HasRows False and a first
    ''' Read of False.
    ''' </summary>
    Private Shared Function Reader(rows As List(Of Dictionary(Of String, Object))) As IGenericReader
        Dim index As Integer = -1
        Return Fake(Of IGenericReader)(
            Function(m, a)
                Select Case m
                    Case "Read"
                        index += 1
                        Return index < rows.Count
                    Case "get_HasRows" : Return rows.Count > 0
                    Case "GetInt32", "GetInt16", "GetString", "GetDecimal", "GetDBBoolean" : Return rows(index)(CStr(a(0)))
                End Select
                Return Nothing
            End Function)
    End Function

    ''' <summary>
    ''' The field is looked up on the given type, not on target's runtime type, so a field declared
    ''' on a base class such as GenericDevice needs that base type passed.
    ''' </summary>
    Private Shared Sub SetField(target As Object, type As Type, name As String, value As Object)
        type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>A Mandant with prefix/suffix settings, no periods, and a main device on <paramref name="vergeben"/>.</summary>
    Friend Shared Function Mandant(praefix As String, suffix As String, vergeben As HashSet(Of String), Optional buchungen As List(Of Dictionary(Of String, Object)) = Nothing, Optional werkzeuge As List(Of Dictionary(Of String, Object)) = Nothing) As Mandant
        ' Only prefix, suffix and PpsSeriennummernvergabe (set to "-1") are put into the Mandant's
        ' properties.
        Dim m = InMemoryMandant.Create(New Dictionary(Of Integer, String) From {
            {PropertyIds.PpsSeriennummerPraefix, praefix}, {PropertyIds.PpsSeriennummerSuffix, suffix}, {PropertyIds.PpsSeriennummernvergabe, "-1"}})

        ' The connection's fields are filled one by one after Uninitialized; no constructor
        ' argument sets them.
        Dim connection = Uninitialized(Of SerienNrConnection)()
        connection.Vergeben = vergeben
        If buchungen IsNot Nothing Then connection.Buchungen = buchungen
        connection.Werkzeuge = werkzeuge
        Dim coordinator As New ExcludingTransactionCoordinator(True)
        ' The chain is Mandant → _mainDevice → _transactionCoordinator → _currentConnection, so
        ' the device's commands reach SerienNrConnection.
        SetField(coordinator, GetType(ExcludingTransactionCoordinator), "_currentConnection", connection)

        Dim device = Uninitialized(Of MainDevice)()
        SetField(device, GetType(GenericDevice), "_transactionCoordinator", coordinator)
        ' DeviceCommandCache is built through its non-public constructor with the device as its
        ' only argument.
        Dim cache = DirectCast(Activator.CreateInstance(GetType(DeviceCommandCache), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {device}, Nothing), DeviceCommandCache)
        Dim tan As Integer = 0
        ' Each ExecuteNonQuery on spSysTan raises tan by one and GetParameterValue returns the
        ' current count, so successive numbers are 1, 2, 3 and so on across all calls on this
        ' Mandant.
        cache.Add("spSysTan", Fake(Of IGenericCommand)(Function(c, a) If(c = "ExecuteNonQuery", CObj(Interlocked.Increment(tan)), If(c = "GetParameterValue", CObj(tan), Nothing))))
        SetField(device, GetType(GenericDevice), "_commandCache", cache)
        SetField(m, GetType(Mandant), "_mainDevice", device)

        Dim perioden = Uninitialized(Of PeriodenManager)()
        SetField(perioden, GetType(PeriodenManager), "_loaded", True)
        ' The period manager is marked as loaded and given a new PeriodenCollection built over the
        ' Mandant's PropertyManager.
        SetField(perioden, GetType(PeriodenManager), "_perioden", Activator.CreateInstance(GetType(PeriodenCollection), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {m.PropertyManager}, Nothing))
        ' The manager is stored on the Mandant's private _objectFactory, which is found on the
        ' Mandant's runtime type.
        SetField(m.GetType().GetField("_objectFactory", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(m), GetType(ObjectFactory), "_periodenManager", perioden)
        Return m
    End Function

    <Fact>
    Public Sub NextNumberFillsPlaceholdersSkipsTakenNumbersAndRefusesOver50Chars()
        ' Without periods the month is period 1 of the year: $M$ = "01".
        Dim m = Mandant("$A$/$J2$$M$-", "/$J4$/$P$/$FA$", New HashSet(Of String) From {"ART/2601-1/2026/PR/FA7", "ART/2601-2/2026/PR/FA7"})
        Dim s As New SerienNummer()
        Dim nummer As String = Nothing

        ' Counter values 1 and 2 give "ART/2601-1/2026/PR/FA7" and "-2", both in the taken set, so
        ' 3 is the first free one; the prefix gives "ART/2601-" and the suffix "/2026/PR/FA7".
        Assert.True(s.NächsteSeriennummerErmitteln(2026S, nummer, "ART", m, "PR", "FA7"))
        Assert.Equal("ART/2601-3/2026/PR/FA7", nummer)

        ' The counter moves on to 4: 40 characters plus "/2601-4/2026/PR/FA7" (19) makes 59, over
        ' 50, so the call returns False but still hands back the number.
        Assert.False(s.NächsteSeriennummerErmitteln(2026S, nummer, New String("X"c, 40), m, "PR", "FA7"))
        Assert.Equal(New String("X"c, 40) & "/2601-4/2026/PR/FA7", nummer)
    End Sub

    <Fact>
    Public Sub AutoVergabeGibtDieNeueListeZurueck()
        ' Prefix "S", an empty suffix and no taken numbers, so the counter values 1 and 2 become
        ' "S1" and "S2".
        Dim m = Mandant("S", "", New HashSet(Of String))
        Dim eintraege As Global.Renlarex.OfficeLine.Wawi.LagerEngine.SeriennummernEintragCollection = Nothing

        ' The quantity 2D asks for two entries; the collection comes back through eintraege, which
        ' starts as Nothing.
        Call New SerienNummer().AutoVergabe(2026S, eintraege, "ART", m, "PR", "FA7", 2D)

        Assert.Equal({"S1", "S2"}, eintraege.Select(Function(e) e.Seriennummer).ToArray())
    End Sub

    Private Shared Function Buchung(job As Integer, nummer As String, bestandswirkung As Short, istStorno As Short) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {
            {"Job", job}, {"Seriennummer", nummer}, {"Bestandswirkung", bestandswirkung}, {"IstStorno", istStorno}}
    End Function

    <Fact>
    Public Sub BereitsGebuchtZaehltJedenLagerjobEinmalJeNummer()
        ' Job 5 books SN1 in with two rows and is cancelled by job 6; job 6 also books SN2 in.
        Dim m = Mandant("", "", New HashSet(Of String), New List(Of Dictionary(Of String, Object)) From {
            Buchung(5, "SN1", 1S, 0S), Buchung(5, "SN1", 1S, 0S), Buchung(6, "SN1", -1S, -1S), Buchung(6, "SN2", 1S, 0S)})
        Dim errors As New ApplicationStateInfo()

        ' SN1 counts +1 once for job 5 although it has two rows, and -1 for job 6, net 0; SN2
        ' counts +1, so the single error names only SN2.
        Assert.True(New SerienNummer().SeriennummernBereitsGebucht(m, "ART", New Text.StringBuilder("'SN1','SN2'"), errors, 0))

        Dim fehler = errors.Cast(Of ApplicationStateInfoItem)().Single()
        Assert.Contains("SN2", fehler.Description)
        Assert.DoesNotContain("SN1", fehler.Description)
    End Sub

End Class
