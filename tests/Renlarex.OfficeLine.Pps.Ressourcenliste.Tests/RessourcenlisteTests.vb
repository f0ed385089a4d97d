Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Ressourcenliste
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Shared

''' <summary>
''' Runs the resource list types against Mandant objects created without their constructor, with
''' private fields filled by reflection, so no database is needed.
''' </summary>
Public Class RessourcenlisteTests

    ''' <summary>
    ''' Every position belongs to head "KOPF", "1"; Init runs before the fields are set.
    ''' </summary>
    Private Shared Function Position(ByVal typ As String, ByVal nummer As String, ByVal extern As Integer) As RessourcenPosition
        Dim p As New RessourcenPosition()
        p.Init("KOPF", "1")
        p.RessourceTyp = typ
        p.RessourceNummer = nummer
        p.PositionExtern = extern
        Return p
    End Function

    <Fact>
    Public Sub PositionenAddedSortedAndFound()
        Dim kopf As New RessourcenKopf()
        ' The positions are added out of order by external number (30, 10, 20).
        kopf.Positionen.Add(Position("AG", "AG10", 30))
        kopf.Positionen.Add(Position("MA", "M1", 10))
        kopf.Positionen.Add(Position("WZ", "W1", 20))

        ' Ascending sort orders by PositionExtern (10 M1, 20 W1, 30 AG10) and then renumbers
        ' Position from 1.
        kopf.Positionen.Sort(Enumerationen.SortOrderType.Ascending)

        Assert.Equal({"M1", "W1", "AG10"}, kopf.Positionen.Select(Function(p) p.RessourceNummer).ToArray())
        Assert.Equal({1, 2, 3}, kopf.Positionen.Select(Function(p) p.Position).ToArray())
        ' The test expects PositionTyp to follow the resource type: MA gives 90, WZ gives 93 and
        ' AG gives 95.
        Assert.Equal({90S, 93S, 95S}, kopf.Positionen.Select(Function(p) p.PositionTyp).ToArray())
        Assert.True(kopf.Positionen.Exists(Function(p) p.RessourceTyp = "MA" AndAlso p.RessourceNummer = "M1"))
        Assert.Single(kopf.Positionen.FindAll(Function(p) p.RessourceTyp = "WZ"))
    End Sub

    <Fact>
    Public Sub NeuePositionIstKeineEinmalmenge()
        ' The position stores the resource text for "no"; the tool part reads it back with CBool2.
        Dim p = Position("MA", "M1", 10)
        ' IstEinmalmenge is text, not a Boolean, so a new position must hold a non-empty value
        ' that CBool2 can parse.
        Assert.False(String.IsNullOrEmpty(p.IstEinmalmenge))
        Assert.False(BasicFunctions.CBool2(p.IstEinmalmenge))
    End Sub

    <Fact>
    Public Sub InitOhneLizenzLiefertFehler5927()
        ' GC.SuppressFinalize keeps a finalizer from running on an object whose constructor never
        ' ran.
        Dim mandant = DirectCast(FormatterServices.GetUninitializedObject(GetType(Mandant)), Mandant)
        GC.SuppressFinalize(mandant)
        Dim kopf As New RessourcenKopf()

        ' With this unfilled Mandant, Init returns False, records exactly one error, number 5927,
        ' and leaves Artikelnummer empty.
        Assert.False(kopf.Init(mandant, "A100", "1", 0))
        Assert.Equal(5927, kopf.Errors.Cast(Of ApplicationStateInfoItem)().Single().Number)
        Assert.Equal(String.Empty, kopf.Artikelnummer)
    End Sub

    <Fact>
    Public Sub ZirkelbezugKopfAlsEigeneRessource()
        Dim mandant = DirectCast(FormatterServices.GetUninitializedObject(GetType(Mandant)), Mandant)
        GC.SuppressFinalize(mandant)

        ' The head's article and variant 7 are the same as the resource's, and the test expects
        ' True even with an unfilled Mandant; passing Nothing throws OfficeLineException.
        Assert.True(RessourcenTools.ZirkelbezugPruefen(mandant, "A100", 7, "A100", 7, "1"))
        Assert.Throws(Of OfficeLineException)(Sub() RessourcenTools.ZirkelbezugPruefen(Nothing, "A100", 7, "A100", 7, "1"))
    End Sub

    <Fact>
    Public Sub ZirkelbezugBeimSpeichernNenntDenArtikel()
        Dim mandant = DirectCast(FormatterServices.GetUninitializedObject(GetType(Mandant)), Mandant)
        GC.SuppressFinalize(mandant)
        Dim kopf As New RessourcenKopf() With {.Artikelnummer = "A100"}
        ' Init is not called, so the Mandant goes straight into the private field that Save reads.
        GetType(RessourcenKopf).GetField("_mandant", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(kopf, mandant)
        ' A position whose resource number equals the head's own article, A100.
        kopf.Positionen.Add(Position("MA", "A100", 10))
        Assert.Empty(kopf.Errors)

        ' SaveRessourcenPositionen is private and takes no arguments, hence the reflection call
        ' with Nothing.
        Dim saved = GetType(RessourcenKopf).GetMethod("SaveRessourcenPositionen", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(kopf, Nothing)

        ' The save fails with one error whose description names the article.
        Assert.False(CBool(saved))
        Dim fehler = kopf.Errors.Cast(Of ApplicationStateInfoItem)().Single()
        Assert.Contains("A100", fehler.Description)
    End Sub

    <Fact>
    Public Sub ZurueckgesetzterArbeitsgangIstUnveraendert()
        Dim mandant = DirectCast(FormatterServices.GetUninitializedObject(GetType(Mandant)), Mandant)
        GC.SuppressFinalize(mandant)
        Dim neu As New RessourcenArbeitsgangPosition(mandant)
        ' One line is untouched and the other carries a handle of 7 and a resource type.
        Dim benutzt As New RessourcenArbeitsgangPosition(mandant) With {
            .BelegPositionsHandle = 7, .RessourceTypAG = Konstanten.RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter}

        ' After Reset neither line counts as dirty, and the used line's handle is back to 0.
        neu.Reset()
        benutzt.Reset()

        Assert.False(neu.IsDirty)
        Assert.False(benutzt.IsDirty)
        Assert.Equal(0, benutzt.BelegPositionsHandle)
    End Sub

    ''' <summary>A Mandant whose main device runs on <paramref name="connection"/>, its lookups answered by <paramref name="lookup"/>.</summary>
    Private Shared Function MandantAuf(connection As FakeConnection, lookup As IDataLookup) As Mandant
        ' Wires Mandant._mainDevice to MainDevice._transactionCoordinator, then to
        ' _currentConnection and finally to the connection with its lookup. Each private field is
        ' looked up on the type that declares it, because GetField does not return private fields
        ' of base types.
        GetType(GenericConnection).GetField("_lookup", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(connection, lookup)
        Dim coordinator As New ExcludingTransactionCoordinator(True)
        GetType(ExcludingTransactionCoordinator).GetField("_currentConnection", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(coordinator, connection)
        Dim device = Uninitialized(Of MainDevice)()
        GetType(GenericDevice).GetField("_transactionCoordinator", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(device, coordinator)
        Dim mandant = Uninitialized(Of Mandant)()
        GetType(Mandant).GetField("_mainDevice", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(mandant, device)
        Return mandant
    End Function

    ''' <summary>
    ''' The main device's connection: a lookup finds no row, and each statement run is kept in
    ''' Statements.
    ''' </summary>
    Private NotInheritable Class LeereConnection
        Inherits FakeConnection

        ''' <summary>
        ''' Uninitialized skips field initializers, so the test must assign this list itself.
        ''' </summary>
        Public Statements As List(Of String)

        ''' <summary>
        ''' Each command records its text when ExecuteNonQuery runs and reports one affected row;
        ''' every other member returns Nothing.
        ''' </summary>
        Public Overrides Function CreateCommand(commandType As GenericCommandType, commandText As String, useEnhancedTimeout As Boolean) As IGenericCommand
            Return Fake(Of IGenericCommand)(
                Function(m, a)
                    If m = "ExecuteNonQuery" Then
                        Statements.Add(commandText)
                        Return 1
                    End If
                    Return Nothing
                End Function)
        End Function
    End Class

    <Fact>
    Public Sub FehlenderGespeicherterArbeitsgangWirdNeuEingefuegt()
        Dim statements As New List(Of String)
        Dim connection = Uninitialized(Of LeereConnection)()
        connection.Statements = statements
        ' RowExists always answers False, so the stored sub-line row counts as gone. CObj makes
        ' the If expression an Object, so the other branch returns a real Nothing rather than
        ' False.
        Dim mandant = MandantAuf(connection, Fake(Of IDataLookup)(Function(m, a) If(m = "RowExists", CObj(False), Nothing)))

        ' A stored operation line whose stored sub-line row (77) no longer exists.
        Dim position As New RessourcenPosition(mandant) With {.RessourceTyp = "AG", .BelegPositionsHandle = 5}
        ' Sub-line handle 77 points at the row that the lookup reports missing.
        position.ArbeitsgangPositionen.Add(New RessourcenArbeitsgangPosition(mandant) With {
            .BelegArbeitsgangPositionsHandle = 77, .RessourceTypAG = Konstanten.RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter,
            .RessourceNummerAG = "M1", .RessourceMatchcodeAG = "Meier", .UserProperties = New UserDefinedFieldCollection()})

        ' SaveRessourcenArbeitsgangPositionen is private and is invoked by reflection with no
        ' arguments.
        Dim saved = GetType(RessourcenPosition).GetMethod("SaveRessourcenArbeitsgangPositionen", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(position, Nothing)

        ' The save succeeds, the position is no longer new, and exactly one statement ran: an
        ' INSERT into the sub-line table.
        Assert.True(CBool(saved))
        Assert.False(position.IsNew)
        Assert.StartsWith("INSERT INTO KHKPpsRessourcenAGPositionen", statements.Single())
    End Sub

    ''' <summary>
    ''' The main device's connection: each query, and each lookup by its where clause, answers the
    ''' row of the first entry of Rows whose key the statement contains, or no row.
    ''' </summary>
    Private NotInheritable Class StammdatenConnection
        Inherits FakeConnection

        ''' <summary>
        ''' Maps a text fragment to a row of column values; a statement containing the fragment gets
        ''' that row.
        ''' </summary>
        Public Rows As Dictionary(Of String, Dictionary(Of String, Object))

        Public Function Row(statement As String) As Dictionary(Of String, Object)
            ' Returns the first match in the dictionary's enumeration order, or Nothing when no
            ' fragment occurs in the statement.
            Return Rows.Where(Function(r) statement.Contains(r.Key)).Select(Function(r) r.Value).FirstOrDefault()
        End Function

        Public Overrides Function CreateCommand(commandType As GenericCommandType, commandText As String, useEnhancedTimeout As Boolean) As IGenericCommand
            ' The row is chosen once per command, from its text.
            Dim row = Me.Row(commandText)
            ' With a row, Read answers True, then False, then True again, alternating; without a
            ' row it always answers False.
            Dim gelesen As Boolean = False
            Dim reader = Fake(Of IGenericReader)(
                Function(m, a)
                    Select Case m
                        Case "Read"
                            gelesen = Not gelesen AndAlso row IsNot Nothing
                            Return gelesen
                        Case "Contains"
                            Return row.ContainsKey(CStr(a(0)))
                        Case "GetString", "get_Item"
                            ' A missing column gives an empty string; get_Item is the indexer's
                            ' accessor, so reader(name) is answered here too.
                            Return If(row.ContainsKey(CStr(a(0))), row(CStr(a(0))), String.Empty)
                        Case "GetInt16"
                            ' Missing columns give typed zeros, 0S and 0D, matching the getter
                            ' that was called.
                            Return If(row.ContainsKey(CStr(a(0))), row(CStr(a(0))), 0S)
                        Case "GetDecimal"
                            Return If(row.ContainsKey(CStr(a(0))), row(CStr(a(0))), 0D)
                    End Select
                    Return Nothing
                End Function)
            ' Only ExecuteReader is answered; every other command member returns Nothing.
            Return Fake(Of IGenericCommand)(Function(m, a) If(m = "ExecuteReader", reader, Nothing))
        End Function
    End Class

    <Fact>
    Public Sub ArbeitsgangUebernimmtSeineDefaultRessource()
        Dim connection = Uninitialized(Of StammdatenConnection)()
        ' Any statement naming PpsArbeitsgaenge gets the operation row, whose column names ignore
        ' case; a statement containing KapGruppe = 'KG1' gets the capacity group row with its
        ' Matchcode.
        connection.Rows = New Dictionary(Of String, Dictionary(Of String, Object)) From {
            {"PpsArbeitsgaenge", New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                {"DefaultRessourceTyp", 2S}, {"DefaultRessourcenummer", "KG1"}, {"Bezeichnung1", "Drehen"}, {"Umrechnungsfaktor", 1D}}},
            {"KapGruppe = 'KG1'", New Dictionary(Of String, Object) From {{"Matchcode", "Drehgruppe"}}}}
        ' The lookup searches the rows with its third argument and returns the matched row's
        ' Matchcode; with no row, ?( ) gives Nothing and the fourth argument is returned instead.
        Dim mandant = MandantAuf(connection, Fake(Of IDataLookup)(Function(m, a) If(connection.Row(CStr(a(2)))?("Matchcode"), a(3))))
        ' The sub-lines' custom fields: none.
        Dim felder = Uninitialized(Of UserDefinedFieldManager)()
        ' The custom field cache is filled in advance with an empty collection for the sub-line
        ' type, keyed without regard to case.
        Dim cache As New ConcurrentDictionary(Of String, UserDefinedFieldCollection)(StringComparer.OrdinalIgnoreCase)
        cache("RessourcenAgPosition") = New UserDefinedFieldCollection()
        GetType(UserDefinedFieldManager).GetField("_cache", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(felder, cache)
        ' An uninitialized manager would leave _cacheLock as Nothing, so it gets a fresh object.
        GetType(UserDefinedFieldManager).GetField("_cacheLock", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(felder, New Object())
        Dim factory = Uninitialized(Of ObjectFactory)()
        GetType(ObjectFactory).GetField("_userDefinedFieldManager", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(factory, felder)
        GetType(Mandant).GetField("_objectFactory", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(mandant, factory)
        ' A new ApplicationStateInfo gives the Mandant a place to record messages.
        GetType(Mandant).GetField("_applicationStateInfo", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(mandant, New ApplicationStateInfo())
        Dim position As New RessourcenPosition(mandant) With {.RessourceTyp = "AG"}

        ' Looking up AG10 reads the operation row through ExecuteReader.
        Assert.True(position.SetArbeitsgang("AG10"))

        ' The stored DefaultRessourceTyp of 2S comes back as Kapazitaetsgruppe, the number is KG1,
        ' and the matchcode comes from the lookup of KapGruppe = 'KG1'. The single new sub-line
        ' takes the same number.
        Assert.Equal(Konstanten.RessourcenListeTypKapazitaetsstellenArten.Kapazitaetsgruppe, position.RessourceTypAG)
        Assert.Equal("KG1", position.RessourceNummerAG)
        Assert.Equal("Drehgruppe", position.RessourceMatchcodeAG)
        Assert.Equal("KG1", position.ArbeitsgangPositionen.Single().RessourceNummerAG)
    End Sub

End Class
