' Computes the actual costs of one production order from its feedback records and derives the
' value still in progress. Calculate clears seven typed cost collections, and GetIstKosten refills
' them from KHKPpsRueckmeldungen by record type. SetGmKZ then sets each item's overhead
' percentage, and the item's CalculateGmKZ turns its base costs into Gesamt values.
' SetGesamtkosten adds those Gesamt values into per-category totals and a grand total.
' SetEntlastung and SetWIP subtract quantity times base price from that total. Article data and
' overhead rates are read once per key and cached in dictionaries owned by the calculating
' instance.
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.Core.Tools
Imports System.Reflection

''' <summary>
''' Downtime cost item: it carries the four work-centre and wage cost pairs of its base class plus
''' an extra cost amount that gets the same manufacturing overhead surcharge.
''' </summary>
Public Class StillstandskostenItem
    Inherits FertigungskostenItem

    ''' <summary>
    ''' Only written by CalculateGmKZ; it stays 0 until that has run.
    ''' </summary>
    Private _zusatzkostenGesamt As Decimal
    Property ZusatzkostenGesamt() As Decimal
        Get
            Return _zusatzkostenGesamt
        End Get
        Set(ByVal value As Decimal)
            _zusatzkostenGesamt = value
        End Set
    End Property

    Private _zusatzkosten As Decimal
    Property Zusatzkosten() As Decimal
        Get
            Return _zusatzkosten
        End Get
        Set(ByVal value As Decimal)
            _zusatzkosten = value
        End Set
    End Property

    ''' <summary>
    ''' The base call first fills the four inherited Gesamt values from FertigungGmKZ, and the extra
    ''' cost is then surcharged with the same percentage. Because this is Overloads and not
    ''' Overrides, it runs only when the call is made through a variable typed
    ''' StillstandskostenItem.
    ''' </summary>
    Public Overloads Sub CalculateGmKZ()
        MyBase.CalculateGmKZ()

        If Not Info.IsNullOrEmpty(FertigungGmKZ) Then
            ' Percentage surcharge: with Zusatzkosten 200 and FertigungGmKZ 15 the result is 200 +
            ' 200 * 15 * 0.01 = 230.
            ZusatzkostenGesamt = Zusatzkosten + (Zusatzkosten * FertigungGmKZ * 0.01D)
        Else
            ' If Info.IsNullOrEmpty reports the percentage as empty, the extra cost is taken
            ' unchanged.
            ZusatzkostenGesamt = Zusatzkosten
        End If

    End Sub

    Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Int32, ByVal rueckmeldungID As Int32)
        MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
    End Sub

End Class

''' <summary>
''' Plain list of field name and value pairs; it adds no behaviour to List(Of CopyDef).
''' </summary>
Public Class CopyDefinitionenCollection
    Inherits System.Collections.Generic.List(Of CopyDef)
End Class

''' <summary>
''' Name and value pair; both start as empty strings, so a fresh instance never returns Nothing from
''' either property.
''' </summary>
Public Class CopyDef

    Private _fieldName As String = String.Empty
    Public Property FieldName() As String
        Get
            Return _fieldName
        End Get
        Set(ByVal value As String)
            _fieldName = value
        End Set
    End Property

    Private _fieldValue As String = String.Empty
    Public Property FieldValue() As String
        Get
            Return _fieldValue
        End Get
        Set(ByVal value As String)
            _fieldValue = value
        End Set
    End Property

End Class

Public NotInheritable Class Enumerationen
    ''' <summary>
    ''' The private constructor stops instantiation, so the class serves only as a container for the
    ''' nested enum.
    ''' </summary>
    Private Sub New()
    End Sub
    Public Enum SortOrderType
        Ascending
        Descending
    End Enum

End Class

''' <summary>
''' Holds the inputs (client, document handle, article, actual quantity, overhead mode, variant) and
''' all results of a cost calculation for one order. The result properties are only meaningful after
''' Calculate has run.
''' </summary>
Public Class Fertigungsauftragkosten

#Region "Properties"

    ''' <summary>
    ''' Article cache keyed as number#*#variant and filled by GetArtikel. The order's own article
    ''' and the material articles checked in SetGmKZ share this cache.
    ''' </summary>
    Private _artikelCollection As ArtikelCollection
    Public Property ArtikelCollection() As ArtikelCollection
        Get
            If _artikelCollection Is Nothing Then
                _artikelCollection = New ArtikelCollection
            End If
            Return _artikelCollection
        End Get
        Set(ByVal value As ArtikelCollection)
            _artikelCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Value still in progress after relief; SetWIP sets it and never lets it go below 0.
    ''' </summary>
    Private _wip As Decimal
    Public Property WIP() As Decimal
        Get
            Return _wip
        End Get
        Set(ByVal value As Decimal)
            _wip = value
        End Set
    End Property

    Private _auspraegungID As Int32
    Public Property AuspraegungID() As Int32
        Get
            Return _auspraegungID
        End Get
        Set(ByVal value As Int32)
            _auspraegungID = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to each Artikel that GetArtikel creates, so it must be set before Artikel is first
    ''' read or SetGmKZ first runs.
    ''' </summary>
    Private _bewertungBasis As Konstanten.PreisBasis
    Public Property BewertungBasis() As Konstanten.PreisBasis
        Get
            Return _bewertungBasis
        End Get
        Set(ByVal value As Konstanten.PreisBasis)
            _bewertungBasis = value
        End Set
    End Property

    Private _bewertungssatz As Decimal
    Public Property Bewertungssatz() As Decimal
        Get
            Return _bewertungssatz
        End Get
        Set(ByVal value As Decimal)
            _bewertungssatz = value
        End Set
    End Property

    Private _entlastung As Decimal
    Public Property Entlastung() As Decimal
        Get
            Return _entlastung
        End Get
        Set(ByVal value As Decimal)
            _entlastung = value
        End Set
    End Property

    Private _materialkosten As Decimal
    Public Property Materialkosten() As Decimal
        Get
            Return _materialkosten
        End Get
        Set(ByVal value As Decimal)
            _materialkosten = value
        End Set
    End Property

    Private _fertigungskosten As Decimal
    Public Property Fertigungskosten() As Decimal
        Get
            Return _fertigungskosten
        End Get
        Set(ByVal value As Decimal)
            _fertigungskosten = value
        End Set
    End Property

    Private _fremdfertigungKosten As Decimal
    Public Property Fremdfertigungkosten() As Decimal
        Get
            Return _fremdfertigungKosten
        End Get
        Set(ByVal value As Decimal)
            _fremdfertigungKosten = value
        End Set
    End Property

    Private _stillstandskosten As Decimal
    Public Property StillstandsKosten() As Decimal
        Get
            Return _stillstandskosten
        End Get
        Set(ByVal value As Decimal)
            _stillstandskosten = value
        End Set
    End Property

    Private _sonderKosten As Decimal
    Public Property SonderKosten() As Decimal
        Get
            Return _sonderKosten
        End Get
        Set(ByVal value As Decimal)
            _sonderKosten = value
        End Set
    End Property

    Private _werkzeugKosten As Decimal
    Public Property WerkzeugKosten() As Decimal
        Get
            Return _werkzeugKosten
        End Get
        Set(ByVal value As Decimal)
            _werkzeugKosten = value
        End Set
    End Property

    Private _verschnittKosten As Decimal
    Public Property Verschnittkosten() As Decimal
        Get
            Return _verschnittKosten
        End Get
        Set(ByVal value As Decimal)
            _verschnittKosten = value
        End Set
    End Property

    Private _gesamtkosten As Decimal
    Public Property Gesamtkosten() As Decimal
        Get
            Return _gesamtkosten
        End Get
        Set(ByVal value As Decimal)
            _gesamtkosten = value
        End Set
    End Property

    ''' <summary>
    ''' The getter loads the article on first read from the current Artikelnummer and AuspraegungID.
    ''' Changing either property later does not reload the article unless Artikel is set to Nothing.
    ''' </summary>
    Private _artikel As Artikel
    Public Property Artikel() As Artikel
        Get
            If _artikel Is Nothing Then
                _artikel = GetArtikel(Artikelnummer, AuspraegungID)
            End If
            Return _artikel
        End Get
        Set(ByVal value As Artikel)
            _artikel = value
        End Set
    End Property

    Private _mandant As Mandant
    Public Property Mandant() As Mandant
        Get
            Return _mandant
        End Get
        Set(ByVal value As Mandant)
            _mandant = value
        End Set
    End Property

    Private _materialKostenCollection As MaterialkostenCollection
    ''' <summary>
    ''' As with every collection property here, the getter creates an empty collection when the
    ''' field is Nothing. A read therefore never returns Nothing, and setting Nothing just gives a
    ''' fresh empty collection on the next read.
    ''' </summary>
    Public Property MaterialkostenCollection() As MaterialkostenCollection
        Get
            If _materialKostenCollection Is Nothing Then
                _materialKostenCollection = New MaterialkostenCollection
            End If
            Return _materialKostenCollection
        End Get
        Set(ByVal value As MaterialkostenCollection)
            _materialKostenCollection = value
        End Set
    End Property

    Private _werkzeugKostenCollection As WerkzeugkostenCollection
    Public Property WerkzeugKostenCollection() As WerkzeugkostenCollection
        Get
            If _werkzeugKostenCollection Is Nothing Then
                _werkzeugKostenCollection = New WerkzeugkostenCollection
            End If
            Return _werkzeugKostenCollection
        End Get
        Set(ByVal value As WerkzeugkostenCollection)
            _werkzeugKostenCollection = value
        End Set
    End Property

    Private _verschnittKostenCollection As VerschnittkostenCollection
    Public Property VerschnittKostenCollection() As VerschnittkostenCollection
        Get
            If _verschnittKostenCollection Is Nothing Then
                _verschnittKostenCollection = New VerschnittkostenCollection
            End If
            Return _verschnittKostenCollection
        End Get
        Set(ByVal value As VerschnittkostenCollection)
            _verschnittKostenCollection = value
        End Set
    End Property

    Private _sonderKostenCollection As SonderkostenCollection
    Public Property SonderkostenCollection() As SonderkostenCollection
        Get
            If _sonderKostenCollection Is Nothing Then
                _sonderKostenCollection = New SonderkostenCollection
            End If
            Return _sonderKostenCollection
        End Get
        Set(ByVal value As SonderkostenCollection)
            _sonderKostenCollection = value
        End Set
    End Property

    Private _fertigungsKostenCollection As FertigungskostenCollection
    Public Property FertigungskostenCollection() As FertigungskostenCollection
        Get
            If _fertigungsKostenCollection Is Nothing Then
                _fertigungsKostenCollection = New FertigungskostenCollection
            End If
            Return _fertigungsKostenCollection
        End Get
        Set(ByVal value As FertigungskostenCollection)
            _fertigungsKostenCollection = value
        End Set
    End Property

    Private _stillstandsKostenCollection As StillstandskostenCollection
    Public Property StillstandskostenCollection() As StillstandskostenCollection
        Get
            If _stillstandsKostenCollection Is Nothing Then
                _stillstandsKostenCollection = New StillstandskostenCollection
            End If
            Return _stillstandsKostenCollection
        End Get
        Set(ByVal value As StillstandskostenCollection)
            _stillstandsKostenCollection = value
        End Set
    End Property

    Private _fremdArbeitKostenCollection As FremdarbeitkostenCollection
    Public Property FremdArbeitKostenCollection() As FremdarbeitkostenCollection
        Get
            If _fremdArbeitKostenCollection Is Nothing Then
                _fremdArbeitKostenCollection = New FremdarbeitkostenCollection
            End If
            Return _fremdArbeitKostenCollection
        End Get
        Set(ByVal value As FremdarbeitkostenCollection)
            _fremdArbeitKostenCollection = value
        End Set
    End Property

    Private _belegHandle As Int32
    Public Property BelegHandle() As Int32
        Get
            Return _belegHandle
        End Get
        Set(ByVal value As Int32)
            _belegHandle = value
        End Set
    End Property

    Private _artikelnummer As String
    Public Property Artikelnummer() As String
        Get
            Return _artikelnummer
        End Get
        Set(ByVal value As String)
            _artikelnummer = value
        End Set
    End Property

    Private _istMenge As Decimal
    Public Property IstMenge() As Decimal
        Get
            Return _istMenge
        End Get
        Set(ByVal value As Decimal)
            _istMenge = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the surcharge mode in SetGmKZ: 1 and 3 apply one rate set taken from the order
    ''' article, where 3 also exempts self-made materials. Any other value looks rates up per
    ''' resource.
    ''' </summary>
    Private _gmkzArt As Int16
    Public Property GmKZArt() As Int16
        Get
            Return _gmkzArt
        End Get
        Set(ByVal value As Int16)
            _gmkzArt = value
        End Set
    End Property

    ''' <summary>
    ''' Overhead rate cache keyed as type~number, filled by GetGemeinkostenItem so that each
    ''' resource's rates are read from the database once per instance.
    ''' </summary>
    Private _gemeinkosteSatzColl As GemeinkostenCollection
    Public Property GemeinkostenSatzColl() As GemeinkostenCollection
        Get
            If _gemeinkosteSatzColl Is Nothing Then
                _gemeinkosteSatzColl = New GemeinkostenCollection
            End If
            Return _gemeinkosteSatzColl
        End Get
        Set(ByVal value As GemeinkostenCollection)
            _gemeinkosteSatzColl = value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Sub New(ByVal mandant As Mandant, ByVal belegHandle As Int32, ByVal artikelNummer As String, ByVal istMenge As Decimal, ByVal gmkzArt As Int16, ByVal auspraegungID As Int32)
        ' The parameter name for the exception is taken by reflection from the first parameter of
        ' this constructor. The other arguments are stored without checks.
        If mandant Is Nothing Then Throw New ArgumentNullException(MethodBase.GetCurrentMethod.GetParameters()(0).Name)
        _mandant = mandant
        Me.Artikelnummer = artikelNummer
        Me.BelegHandle = belegHandle
        Me.IstMenge = istMenge
        Me.GmKZArt = gmkzArt
        Me.AuspraegungID = auspraegungID
    End Sub

    ''' <summary>
    ''' Order matters here. GetIstKosten fills the collections, and SetGmKZ then turns each
    ''' item's base costs into its Gesamt values. SetGesamtkosten sums only those Gesamt values,
    ''' and SetWIP needs both the total and the relief. The cost collections are cleared first,
    ''' so each call reads the feedback records again into empty collections. The result is
    ''' always True.
    ''' </summary>
    Public Function Calculate() As Boolean
        MaterialkostenCollection.Clear()
        FertigungskostenCollection.Clear()
        StillstandskostenCollection.Clear()
        FremdArbeitKostenCollection.Clear()
        SonderkostenCollection.Clear()
        WerkzeugKostenCollection.Clear()
        VerschnittKostenCollection.Clear()
        GetIstKosten()
        SetGmKZ()
        SetGesamtkosten()
        SetEntlastung()
        SetWIP()
        Return True
    End Function

    Private Sub SetWIP()
        ' Example: Gesamtkosten 1000 and Entlastung 1200 give -200, which the check below raises
        ' to 0. Gesamtkosten 1000 and Entlastung 600 give 400.
        WIP = Gesamtkosten - Entlastung

        If WIP < 0 Then
            WIP = 0
        End If

    End Sub

    ''' <summary>
    ''' Relief is the actual quantity valued at the article's base price. The rate used is kept in
    ''' Bewertungssatz for display or later use.
    ''' </summary>
    Private Sub SetEntlastung()

        '' Bewertungsbasis aus Konfiguration oder Artikel übergeben
        Entlastung = IstMenge * Artikel.BasisPreis
        Bewertungssatz = Artikel.BasisPreis

    End Sub

    ''' <summary>
    ''' Each collection total adds only the surcharged Gesamt values of its items, so SetGmKZ must
    ''' have run first or the fabrication and downtime totals come out as zero.
    ''' </summary>
    Private Sub SetGesamtkosten()
        Materialkosten = MaterialkostenCollection.GetGesamtkosten()
        Fertigungskosten = FertigungskostenCollection.GetGesamtkosten()
        StillstandsKosten = StillstandskostenCollection.GetGesamtkosten()
        Fremdfertigungkosten = FremdArbeitKostenCollection.GetGesamtkosten()
        SonderKosten = SonderkostenCollection.GetGesamtkosten()
        WerkzeugKosten = WerkzeugKostenCollection.GetGesamtkosten()
        Verschnittkosten = VerschnittKostenCollection.GetGesamtkosten()
        ' Waste costs come in negated from GetIstKosten, so a positive waste amount lowers this
        ' sum.
        Gesamtkosten = (Materialkosten + Fertigungskosten + StillstandsKosten + Fremdfertigungkosten + SonderKosten + WerkzeugKosten + Verschnittkosten)
    End Sub

    Private Function GetArtikel(ByVal nummer As String, ByVal auspraegung As Int32) As Artikel
        ' The key joins article number and variant with #*#; a hit returns the cached instance
        ' without any database access.
        If ArtikelCollection.ContainsKey(nummer & "#*#" & ConversionHelper.ToString(auspraegung)) = True Then
            Return ArtikelCollection(nummer & "#*#" & ConversionHelper.ToString(auspraegung))
        Else
            ' A new article is built with the current BewertungBasis, its data is read
            ' immediately, and it is cached for later calls.
            Dim itm As Artikel = New Artikel(Mandant, nummer, auspraegung, BewertungBasis)
            itm.ArtikeldatenRead()
            ArtikelCollection.Add(nummer & "#*#" & auspraegung, itm)
            Return itm
        End If
    End Function

    ''' <summary>
    ''' Sets the overhead percentage on every material, fabrication and downtime item and has each
    ''' item compute its Gesamt values. Items of the other four categories are left untouched.
    ''' </summary>
    Private Sub SetGmKZ()

        If GmKZArt = 1 Or GmKZArt = 3 Then
            ' Keine Einzelgemeinkosten -> Nur Prozentual
            Dim item As GemeinkostenSatzItem
            ' Type 2 means an article lookup. In this mode one rate set from the order's own
            ' article applies to all items, including work-centre based ones.
            item = GetGemeinkostenItem(2, Artikelnummer)

            ''Materialkosten
            For Each materialItem As MaterialkostenItem In MaterialkostenCollection.Values
                ' In mode 3 each material article is loaded through the shared cache, and
                ' self-made materials get a 0 percent surcharge while bought ones get the order
                ' article's material rate.
                If GmKZArt = 3 AndAlso GetArtikel(materialItem.Ressourcenummer, materialItem.AuspraegungID).IstEigenfertigung = True Then
                    ' GmKZArt = 3 -> Eigengefertigte Artikel werden nicht mit Gemeinkosten bewertet
                    materialItem.MaterialGmKZ = 0
                Else
                    materialItem.MaterialGmKZ = item.MaterialGmKZ
                End If
                materialItem.CalculateGmKZ()
            Next

            ''Fertigungskosten
            For Each fertigungItem As FertigungskostenItem In FertigungskostenCollection.Values
                fertigungItem.FertigungGmKZ = item.FertigungGmKZ
                fertigungItem.CalculateGmKZ()
            Next

            ''Stillstandskosten
            For Each stillstandItem As StillstandskostenItem In StillstandskostenCollection.Values
                stillstandItem.FertigungGmKZ = item.FertigungGmKZ
                ' The loop variable is typed StillstandskostenItem, so the derived CalculateGmKZ
                ' runs and the extra cost is surcharged too.
                stillstandItem.CalculateGmKZ()
            Next
        Else
            '' Einzelgemeinkosten und zusätzlich Prozentual
            ''Materialkosten
            For Each materialItem As MaterialkostenItem In MaterialkostenCollection.Values
                ' Per-resource mode: each material gets the material rate of its own article,
                ' using type 2 and its resource number.
                Dim item As GemeinkostenSatzItem = GetGemeinkostenItem(2, materialItem.Ressourcenummer)
                materialItem.MaterialGmKZ = item.MaterialGmKZ
                materialItem.CalculateGmKZ()
            Next

            ''Fertigungskosten
            For Each fertigungItem As FertigungskostenItem In FertigungskostenCollection.Values
                ' Work centres use type 1, which Read resolves from the work-centre table instead
                ' of from article overhead groups.
                Dim item As GemeinkostenSatzItem = GetGemeinkostenItem(1, fertigungItem.Ressourcenummer)
                fertigungItem.FertigungGmKZ = item.FertigungGmKZ
                fertigungItem.CalculateGmKZ()
            Next

            ''Stillstandskosten
            For Each stillstandItem As StillstandskostenItem In StillstandskostenCollection.Values
                Dim item As GemeinkostenSatzItem = GetGemeinkostenItem(1, stillstandItem.Ressourcenummer)
                stillstandItem.FertigungGmKZ = item.FertigungGmKZ
                stillstandItem.CalculateGmKZ()
            Next

        End If

    End Sub


    Private Sub GetIstKosten()

        ''      Typ = 1, Fertigung
        ''      Typ = 5, Stillstand
        ''      Typ = 2, Material
        ''      Typ = 8, Werkzeug
        ''      Typ = 7, Verschnitt
        ''      Typ = 4, Fremdfertigung
        ''      Typ = 3, Sonderkosten
        Dim strSql As String = String.Empty

        ' Only unbatched feedback rows (BatchID 0) of this document and client are read, and type
        ' 6 is excluded. Values are passed as parameters.
        strSql = "SELECT * FROM KHKPpsRueckmeldungen WITH(READUNCOMMITTED)" &
                 "WHERE Mandant = @Mandant AND BelID = @BelID AND Typ <> 6 AND BatchID = 0"

        Dim cmd As Data.IGenericCommand = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(strSql)
        cmd.AppendInParameter("Mandant", GetType(Int16), Mandant.Id)
        cmd.AppendInParameter("BelID", GetType(Int32), BelegHandle)

        Using reader As Data.IGenericReader = cmd.ExecuteReader
            ' With no rows the collections simply stay empty, and all later totals become 0.
            If reader.HasRows = False Then Exit Sub

            While reader.Read

                ' The record type selects the item class and the column that identifies the
                ' resource. Rows with a type not listed here are skipped.
                Select Case reader.GetInt16("Typ")
                    Case 2 'Material
                        Dim itm As MaterialkostenItem = New MaterialkostenItem(reader.GetString("Artikelnummer"), reader.GetInt32("belPosID"), _
                                                                               reader.GetInt32("rueckmeldungID"), reader.GetInt32("auspraegungID"))
                        itm.IstGesamtpreis = reader.GetDecimal("IstGesamtpreis")
                        ' Dictionary.Add throws if two rows of the same category produce the same
                        ' ItemKey, which stops the whole calculation.
                        MaterialkostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 1 'Fertigung
                        Dim itm As FertigungskostenItem = New FertigungskostenItem(reader.GetString("Arbeitsplatznummer"), _
                                                                                           reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))

                        ' Set-up and run costs are read separately for the work-centre and wage
                        ' parts; CalculateGmKZ later surcharges each of the four on its own.
                        itm.ArbeitsplatzKostenRuesten = reader.GetDecimal("IstApkostenRuestenGes")
                        itm.ArbeitsplatzKostenBetrieb = reader.GetDecimal("IstApkostenBetriebGes")

                        itm.LohnkostenRuesten = reader.GetDecimal("IstLokostenRuestenGes")
                        itm.LohnkostenBetrieb = reader.GetDecimal("IstLokostenBetriebGes")
                        FertigungskostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 5 'Stillstand
                        Dim itm As StillstandskostenItem = New StillstandskostenItem(reader.GetString("Arbeitsplatznummer"), _
                                                                                             reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))
                        itm.ArbeitsplatzKostenRuesten = reader.GetDecimal("IstApkostenRuestenGes")
                        itm.ArbeitsplatzKostenBetrieb = reader.GetDecimal("IstApkostenBetriebGes")

                        itm.LohnkostenRuesten = reader.GetDecimal("IstLokostenRuestenGes")
                        itm.LohnkostenBetrieb = reader.GetDecimal("IstLokostenBetriebGes")
                        StillstandskostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 4 'Fremdfertigung
                        Dim itm As FremdarbeitKostenItem = New FremdarbeitKostenItem(reader.GetString("Lieferant"), _
                                                                                     reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))
                        itm.Fremdfertigungspreis = reader.GetDecimal("IstGesamtpreis")
                        FremdArbeitKostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 3 'Sonderkosten
                        Dim itm As SonderKostenItem = New SonderKostenItem(reader.GetString("Lieferant"), reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))
                        itm.IstGesamtpreis = reader.GetDecimal("IstGesamtpreis")
                        SonderkostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 8 'Werkzeug
                        Dim itm As WerkzeugkostenItem = New WerkzeugkostenItem(reader.GetString("Werkzeugnummer"), reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))
                        itm.IstGesamtpreis = reader.GetDecimal("IstGesamtpreis")
                        WerkzeugKostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                    Case 7 'Verschnitt
                        Dim itm As VerschnittkostenItem = New VerschnittkostenItem(reader.GetString("Artikelnummer"), reader.GetInt32("belPosID"), reader.GetInt32("rueckmeldungID"))
                        ' The sign is flipped, so a stored amount of 30 enters the totals as -30.
                        itm.IstGesamtpreis = (reader.GetDecimal("IstGesamtpreis") * -1)
                        VerschnittKostenCollection.Add(itm.ItemKey, itm)
                        Continue While
                End Select

            End While
        End Using

    End Sub

    Private Function GetGemeinkostenItem(ByVal ressourceTyp As Int16, ByVal ressourcenummer As String) As GemeinkostenSatzItem
        ' The cache key is resource type, a tilde and the resource number, the same pattern
        ' CollectionKey produces. A hit avoids reading the rates again.
        If GemeinkostenSatzColl.ContainsKey(ConversionHelper.ToString(ressourceTyp) & "~" & ressourcenummer) = True Then
            Return GemeinkostenSatzColl(ConversionHelper.ToString(ressourceTyp) & "~" & ressourcenummer)
        Else
            Dim itm As GemeinkostenSatzItem = New GemeinkostenSatzItem(Mandant, ressourceTyp, ressourcenummer)
            itm.Read()
            ' Read runs before caching, so a resource without a matching rate row is cached with 0
            ' percentages and is not queried again.
            GemeinkostenSatzColl.Add(itm.CollectionKey, itm)
            Return itm
        End If
    End Function
#End Region

End Class

''' <summary>
''' Fabrication cost items keyed by ItemKey; their total uses only the surcharged values.
''' </summary>
Public Class FertigungskostenCollection
    Inherits Dictionary(Of String, FertigungskostenItem)
    Implements IGesamtKosten

    Public Overloads Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
        Dim gesamtKosten As Decimal = 0
        ' Only the four Gesamt values count, and they stay 0 until CalculateGmKZ has run on the
        ' item.
        For Each item As FertigungskostenItem In Me.Values
            gesamtKosten += (item.ArbeitsplatzKostenRuestenGesamt + item.ArbeitsplatzKostenBetriebGesamt _
                            + item.LohnkostenRuestenGesamt + item.LohnkostenBetriebGesamt)
        Next
        Return gesamtKosten
    End Function

End Class

''' <summary>
''' Keeps base set-up and run costs for the work centre and for wages, plus their surcharged
''' counterparts that CalculateGmKZ derives from FertigungGmKZ.
''' </summary>
Public Class FertigungskostenItem
    Inherits KostenItemBase

#Region "Properties"

    Private _arbeisplatzkostenRuestenGesamt As Decimal
    Public Property ArbeitsplatzKostenRuestenGesamt() As Decimal
        Get
            Return _arbeisplatzkostenRuestenGesamt
        End Get
        Set(ByVal value As Decimal)
            _arbeisplatzkostenRuestenGesamt = value
        End Set
    End Property

    Private _arbeitsplatzKostenBetriebGesamt As Decimal
    Public Property ArbeitsplatzKostenBetriebGesamt() As Decimal
        Get
            Return _arbeitsplatzKostenBetriebGesamt
        End Get
        Set(ByVal value As Decimal)
            _arbeitsplatzKostenBetriebGesamt = value
        End Set
    End Property

    Private _lohnKostenRuestenGesamt As Decimal
    Public Property LohnkostenRuestenGesamt() As Decimal
        Get
            Return _lohnKostenRuestenGesamt
        End Get
        Set(ByVal value As Decimal)
            _lohnKostenRuestenGesamt = value
        End Set
    End Property

    Private _lohnkostenBetriebGesamt As Decimal
    Public Property LohnkostenBetriebGesamt() As Decimal
        Get
            Return _lohnkostenBetriebGesamt
        End Get
        Set(ByVal value As Decimal)
            _lohnkostenBetriebGesamt = value
        End Set
    End Property

    ''' <summary>
    ''' Overhead surcharge in percent, set from SetGmKZ before CalculateGmKZ is called.
    ''' </summary>
    Private _fertigungGmKZ As Decimal
    Public Property FertigungGmKZ() As Decimal
        Get
            Return _fertigungGmKZ
        End Get
        Set(ByVal value As Decimal)
            _fertigungGmKZ = value
        End Set
    End Property

    ''' <summary>
    ''' Base values as read from the feedback record; CalculateGmKZ never changes them, so it can be
    ''' run again with another percentage.
    ''' </summary>
    Private _arbeitsplatzKostenBetrieb As Decimal
    Public Property ArbeitsplatzKostenBetrieb() As Decimal
        Get
            Return _arbeitsplatzKostenBetrieb
        End Get
        Set(ByVal value As Decimal)
            _arbeitsplatzKostenBetrieb = value
        End Set
    End Property

    Private _arbeitsplatzKostenRuesten As Decimal
    Public Property ArbeitsplatzKostenRuesten() As Decimal
        Get
            Return _arbeitsplatzKostenRuesten
        End Get
        Set(ByVal value As Decimal)
            _arbeitsplatzKostenRuesten = value
        End Set
    End Property

    Private _lohnKostenBetrieb As Decimal
    Public Property LohnkostenBetrieb() As Decimal
        Get
            Return _lohnKostenBetrieb
        End Get
        Set(ByVal value As Decimal)
            _lohnKostenBetrieb = value
        End Set
    End Property

    Private _lohnKostenRuesten As Decimal
    Public Property LohnkostenRuesten() As Decimal
        Get
            Return _lohnKostenRuesten
        End Get
        Set(ByVal value As Decimal)
            _lohnKostenRuesten = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Each of the four base values becomes its Gesamt value. The Gesamt values are overwritten,
    ''' not added to, so repeated calls do not stack the surcharge.
    ''' </summary>
    Public Overloads Sub CalculateGmKZ()

        If Not Info.IsNullOrEmpty(FertigungGmKZ) Then
            ' Example: ArbeitsplatzKostenRuesten 100 with FertigungGmKZ 20 gives 100 + 100 * 20 *
            ' 0.01 = 120.
            ArbeitsplatzKostenRuestenGesamt = ArbeitsplatzKostenRuesten + (ArbeitsplatzKostenRuesten * FertigungGmKZ * 0.01D)
            ArbeitsplatzKostenBetriebGesamt = ArbeitsplatzKostenBetrieb + (ArbeitsplatzKostenBetrieb * FertigungGmKZ * 0.01D)

            LohnkostenRuestenGesamt = LohnkostenRuesten + (LohnkostenRuesten * FertigungGmKZ * 0.01D)
            LohnkostenBetriebGesamt = LohnkostenBetrieb + (LohnkostenBetrieb * FertigungGmKZ * 0.01D)
        Else
            ' If Info.IsNullOrEmpty reports the percentage as empty, all four Gesamt values equal
            ' their base values.
            ArbeitsplatzKostenRuestenGesamt = ArbeitsplatzKostenRuesten
            ArbeitsplatzKostenBetriebGesamt = ArbeitsplatzKostenBetrieb

            LohnkostenRuestenGesamt = LohnkostenRuesten
            LohnkostenBetriebGesamt = LohnkostenBetrieb

        End If


    End Sub

    Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Int32, ByVal rueckmeldungID As Int32)
        MyBase.New(ressourceNummer, belPosID, rueckmeldungID)

    End Sub

#End Region

End Class

Public Class FremdarbeitkostenCollection
    Inherits Dictionary(Of String, FremdarbeitKostenItem)
    Implements IGesamtKosten

    ''' <summary>
    ''' Adds the external processing prices as read, with no overhead surcharge applied.
    ''' </summary>
    Public Overloads Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten
        Dim gesamtKosten As Decimal = 0
        For Each item As FremdarbeitKostenItem In Me.Values
            gesamtKosten += item.Fremdfertigungspreis
        Next
        Return gesamtKosten
    End Function

End Class

''' <summary>
''' External processing item; its resource number comes from the supplier column of the feedback
''' record.
''' </summary>
Public Class FremdarbeitKostenItem
    Inherits KostenItemBase

    Public Sub New(ByVal ressourceNummer As String, ByVal belPosID As Int32, ByVal rueckmeldungID As Int32)
        MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
    End Sub


    Private _fremdfertigungsPreis As Decimal
    Public Property Fremdfertigungspreis() As Decimal
        Get
            Return _fremdfertigungsPreis
        End Get
        Set(ByVal value As Decimal)
            _fremdfertigungsPreis = value
        End Set
    End Property

End Class

''' <summary>
''' Overhead rate sets keyed by CollectionKey, type~number.
''' </summary>
Public Class GemeinkostenCollection
    Inherits Dictionary(Of String, GemeinkostenSatzItem)

End Class

''' <summary>
''' Overhead percentages for one resource. Type 2 loads both the material and the manufacturing rate
''' from the article's overhead group; any other type loads only the manufacturing rate of a work
''' centre.
''' </summary>
Public Class GemeinkostenSatzItem

#Region "Properties"

    ''' <summary>
    ''' Used only by Read to reach the database of this client.
    ''' </summary>
    Private _mandant As Mandant
    Private _ressourceTyp As Int16
    Public Property RessourceTyp() As Int16
        Get
            Return _ressourceTyp
        End Get
        Set(ByVal value As Int16)
            _ressourceTyp = value
        End Set
    End Property

    Private _ressourceNummer As String
    Public Property Ressourcenummer() As String
        Get
            Return _ressourceNummer
        End Get
        Set(ByVal value As String)
            _ressourceNummer = value
        End Set
    End Property

    Private _materialGmKZ As Decimal
    Public Property MaterialGmKZ() As Decimal
        Get
            Return _materialGmKZ
        End Get
        Set(ByVal value As Decimal)
            _materialGmKZ = value
        End Set
    End Property

    Private _fertigungGmKZ As Decimal
    Public Property FertigungGmKZ() As Decimal
        Get
            Return _fertigungGmKZ
        End Get
        Set(ByVal value As Decimal)
            _fertigungGmKZ = value
        End Set
    End Property

    ''' <summary>
    ''' Example: type 1 and number AP10 give 1~AP10, the same pattern GetGemeinkostenItem uses to
    ''' look up the cache.
    ''' </summary>
    Public ReadOnly Property CollectionKey() As String
        Get
            Return RessourceTyp & "~" & Ressourcenummer
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub New(ByVal mandant As Mandant, ByVal ressourceTyp As Int16, ByVal ressourceNummer As String)
        ' Fails fast on a missing client, since Read needs it for every query.
        If mandant Is Nothing Then Throw New ArgumentNullException(MethodBase.GetCurrentMethod.GetParameters()(0).Name)
        _mandant = mandant
        Me.RessourceTyp = ressourceTyp
        Me.Ressourcenummer = ressourceNummer
    End Sub

    ''' <summary>
    ''' Fills the percentages from the database. If nothing is found, the values keep their earlier
    ''' contents, which is 0 for a new item.
    ''' </summary>
    Public Sub Read()
        Dim strSql As String

        If RessourceTyp = 2 Then
            ' The inner join returns a row only if the article exists and has an overhead group,
            ' so articles without one keep 0 rates.
            strSql = "SELECT Materialgemeinkostenzuschlag, Fertigungsgemeinkostenzuschlag FROM KHKArtikel WITH(Readuncommitted) " & _
                     "INNER JOIN KHKPpsGemeinkostensaetze WITH(Readuncommitted) ON KHKArtikel.Mandant=KHKPpsGemeinkostensaetze.Mandant " & _
                     "AND KHKArtikel.GemeinkostenID=KHKPpsGemeinkostenSaetze.GemeinkostenID WHERE KHKArtikel.Mandant = @Mandant AND KHKArtikel.Artikelnummer = @Artikelnummer"

            Dim cmd As Data.IGenericCommand = _mandant.MainDevice.GenericConnection.CreateSqlStringCommand(strSql)
            cmd.AppendInParameter("Mandant", GetType(Int16), _mandant.Id)
            cmd.AppendInParameter("Artikelnummer", GetType(String), Ressourcenummer)

            Using reader As Data.IGenericReader = cmd.ExecuteReader
                If reader.Read = True Then
                    MaterialGmKZ = reader.GetDecimal("Materialgemeinkostenzuschlag")
                    FertigungGmKZ = reader.GetDecimal("Fertigungsgemeinkostenzuschlag")
                End If
            End Using
        Else
            ' Work-centre lookup with 0 as the default. The number is embedded as an SQL string
            ' literal through SqlStrings.ToSqlString, and MaterialGmKZ is left unchanged for this
            ' type.
            FertigungGmKZ = ConversionHelper.ToDecimal(_mandant.MainDevice.Lookup.GetValue("Fertigungsgemeinkostenzuschlag", "KHKppsArbeitsplaetze", "Mandant = " & _mandant.Id & " AND Arbeitsplatznummer = " & SqlStrings.ToSqlString(Ressourcenummer), 0))
        End If

    End Sub
#End Region


End Class
