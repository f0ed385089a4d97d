Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine

''' <summary>
''' Die Artikeldaten, die die Kostenberechnung eines Fertigungsauftrags braucht: Basispreis nach
''' der gewählten Preisbasis, Eigenfertigung, Umrechnungsfaktor und Dezimalstellen der Basismenge.
''' </summary>
Public Class Artikel

#Region "Membervariables"

    ''' <summary>
    ''' The four key fields are fixed by the constructor and select the single article and variant
    ''' row that ArtikeldatenRead reads.
    ''' </summary>
    Private ReadOnly _mandant As Mandant
    Private ReadOnly _artikelnummer As String
    Private ReadOnly _auspraegungId As Int32
    Private ReadOnly _preisBasis As Konstanten.PreisBasis

    ''' <summary>
    ''' These fields are filled only by ArtikeldatenRead. Until it has run with a matching row, the
    ''' properties return these initial values.
    ''' </summary>
    Private _basisPreis As Decimal
    Private _istEigenfertigung As Boolean
    ''' <summary>
    ''' Starting at 1 keeps the division by UmrechnungsfaktorLME in BasicFunctions.GetEinstandspreis
    ''' defined when no row is found or the data was never read.
    ''' </summary>
    Private _umrechnungsfaktorLME As Decimal = 1
    Private _dezimalstellenBasis As Int16

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The constructor only stores the arguments and does no database access. ArtikeldatenRead must
    ''' therefore be called before the properties are used, as GetEinstandspreis does.
    ''' </summary>
    Public Sub New(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal auspraegungId As Int32, ByVal preisBasis As Konstanten.PreisBasis)
        If mandant Is Nothing Then Throw New ArgumentNullException(NameOf(mandant))

        _mandant = mandant
        _artikelnummer = artikelnummer
        _auspraegungId = auspraegungId
        _preisBasis = preisBasis
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Der Preis der Variante nach der Preisbasis, bezogen auf die Lagermengeneinheit
    ''' (Preis der Basismengeneinheit mal UmrechnungsfaktorLME), wie in BasicFunctions.RessourceEinzelPreis.
    ''' </summary>
    Public ReadOnly Property BasisPreis As Decimal
        Get
            Return _basisPreis
        End Get
    End Property

    Public ReadOnly Property IstEigenfertigung As Boolean
        Get
            Return _istEigenfertigung
        End Get
    End Property

    ''' <summary>
    ''' Der Umrechnungsfaktor der Lagermengeneinheit; 0 wird wie 1 behandelt, da er als Teiler dient.
    ''' </summary>
    Public ReadOnly Property UmrechnungsfaktorLME As Decimal
        Get
            Return _umrechnungsfaktorLME
        End Get
    End Property

    Public ReadOnly Property DezimalstellenBasis As Int16
        Get
            Return _dezimalstellenBasis
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Liest Artikel und Variante. Ohne Treffer bleiben Preis 0, Faktor 1 und keine Eigenfertigung.
    ''' </summary>
    Public Sub ArtikeldatenRead()
        ' The inner join returns a row only when a variant with the given AuspraegungID exists for
        ' the article. Otherwise the reader is empty.
        Dim sql As String = "SELECT KHKArtikel.IstFertigungsartikel, KHKArtikel.UmrechnungsFaktorLME, KHKArtikel.DezimalstellenBasis," &
                            " KHKArtikelVarianten.MittlererEK, KHKArtikelVarianten.KalkulatorischerEK, KHKArtikelVarianten.LetzterEK" &
                            " FROM KHKArtikel WITH(Readuncommitted) INNER JOIN KHKArtikelVarianten WITH(Readuncommitted)" &
                            " ON KHKArtikel.Mandant = KHKArtikelVarianten.Mandant AND KHKArtikel.Artikelnummer = KHKArtikelVarianten.Artikelnummer" &
                            " WHERE KHKArtikel.Mandant = @Mandant AND KHKArtikel.Artikelnummer = @Artikelnummer AND KHKArtikelVarianten.AuspraegungID = @Auspraegung"

        ' The key values are passed as typed parameters rather than concatenated into the SQL
        ' text.
        Dim command As IGenericCommand = _mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sql)
        command.AppendInParameter("Mandant", GetType(Int16), _mandant.Id)
        command.AppendInParameter("Artikelnummer", GetType(String), _artikelnummer)
        command.AppendInParameter("Auspraegung", GetType(Int32), _auspraegungId)

        Using reader As IGenericReader = command.ExecuteReader()
            ' Returning inside the Using block still disposes the reader.
            If Not reader.Read() Then Return

            _istEigenfertigung = reader.GetDBBoolean("IstFertigungsartikel")
            ' Converting first turns a stored 0 into 1, so the price scaling below is never zeroed
            ' by the factor.
            _umrechnungsfaktorLME = BasicFunctions.UmrechnungsfaktorKonvertieren(reader.GetDecimal("UmrechnungsFaktorLME"))
            ' GetEinstandspreis uses this value together with the factor when it converts the good
            ' quantity with ArtikelMengen.Transform.
            _dezimalstellenBasis = reader.GetInt16("DezimalstellenBasis")

            ' The price per base unit is scaled to the stock unit. For example, MittlererEK 2.50
            ' with factor 12 gives 30.00. A PreisBasis value not listed here leaves _basisPreis at
            ' 0.
            Select Case _preisBasis
                Case Konstanten.PreisBasis.MittlererEK
                    _basisPreis = reader.GetDecimal("MittlererEK") * _umrechnungsfaktorLME
                Case Konstanten.PreisBasis.KalkulatorischerEK
                    _basisPreis = reader.GetDecimal("KalkulatorischerEK") * _umrechnungsfaktorLME
                Case Konstanten.PreisBasis.LetzterEK
                    _basisPreis = reader.GetDecimal("LetzterEK") * _umrechnungsfaktorLME
            End Select
        End Using
    End Sub

#End Region

End Class
