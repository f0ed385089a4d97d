' Models one row of KHKPpsRessourcenPositionen, keyed by Mandant, article number, variant,
' BelPosID and AuspraegungIDKopf. Reset or Init sets defaults and key fields, Read loads a stored
' row, SetRessource, SetRessourceFremdarbeit and SetArbeitsgang fill fields from master-data
' tables, and Write issues an INSERT or UPDATE depending on IsNew. Change detection works by
' snapshot: every load path copies each value into a matching ...Load field, and IsDirty compares
' live values with those snapshots, a manual flag and the pending deletion list. Positions of type
' "AG" own RessourcenArbeitsgangPosition children, read by BelPosID in Read and saved after the
' parent in Write; a WithEvents field lets each CollectionChanged event recompute RessourceTypAG,
' RessourceNummerAG and RessourceMatchcodeAG. Removed children are queued as a semicolon-separated
' handle list and deleted when the parent is saved.
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Pps.Tool.BasicFunctions
Imports Renlarex.OfficeLine.Pps.Tool.Konstanten
Imports Renlarex.OfficeLine.Shared
Imports System.Collections.ObjectModel
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Wawi.Tools
Imports Renlarex.Licensing.OfficeLine

''' <summary>
''' Klasse zum Lesen und Schreiben von Ressourcen einer Ressourcenliste
'''     In dieser Klasse ist nur wenig Logik integriert.
''' </summary>
Public Class RessourcenPosition
    Inherits BelegPositionBase

#Region "Member"

    ''' <summary>
    ''' Together with _variante, _belegPositionsHandle and _auspraegungKopfHandle this forms the
    ''' WHERE clause of the UPDATE in Write. Write never writes these four into an existing row, so
    ''' changing them after Read makes the UPDATE target a different row. Init sets this field and
    ''' its snapshot together, so the key itself never counts as a change.
    ''' </summary>
    Private _artikelnummer As String = String.Empty
    Private _variante As String = String.Empty
    ''' <summary>
    ''' Not snapshotted and not compared in IsDirty. Read fills it from BelPosID,
    ''' ArbeitsgangPositionenLesen selects the child rows by it, and SetArbeitsgangPositionDefault
    ''' and SaveRessourcenArbeitsgangPositionen copy it into every child before the child is
    ''' written.
    ''' </summary>
    Private _belegPositionsHandle As Integer
    Private _auspraegungKopfHandle As Integer
    Private _positionVariante As String = String.Empty
    Private _ressourceNummer As String = String.Empty
    Private _arbeitsgangNummer As String = String.Empty
    Private _matchcode As String = String.Empty
    Private _dimensionsText As String = String.Empty
    Private _menge As Decimal
    Private _mengeNks As Short
    Private _mengeBerechnung As String = String.Empty
    Private _mengeDimensionen As String = String.Empty
    Private _umrechnungsfaktor As Decimal
    ''' <summary>
    ''' Holds the resource text My.Resources.AntwortJa or AntwortNein, not a Boolean. Read turns the
    ''' stored Boolean into one of these texts, and Write turns it back into 0 or another number
    ''' through CBool2 and ConversionHelper.ToInt16. Reset and the SetRessource... methods put it
    ''' back to AntwortNein.
    ''' </summary>
    Private _istEinmalmenge As String = String.Empty
    ''' <summary>
    ''' Each ...zeitText field pairs with a decimal field. Write does not store the decimal field.
    ''' It converts the text again with ZeitKonvertierung.TextToTime, so the text decides what
    ''' reaches the database.
    ''' </summary>
    Private _ruestzeitText As String = String.Empty
    Private _ruestzeit As Decimal
    Private _stueckzeitText As String = String.Empty
    Private _stueckzeit As Decimal
    Private _pufferzeitText As String = String.Empty
    Private _pufferzeit As Decimal
    Private _ueberlappungZeitText As String = String.Empty
    Private _ueberlappungZeit As Decimal
    Private _ueberlappungMenge As Decimal
    ''' <summary>
    ''' Derived, not stored. Read copies _ueberlappungMenge into it when UeberlappungTyp is "M" and
    ''' _ueberlappungProzent when it is "P"; for any other type it keeps its previous value. Write
    ''' sends the two source fields, not this one.
    ''' </summary>
    Private _ueberlappung As Decimal
    Private _ueberlappungProzent As Decimal
    Private _ueberlappungTyp As String = String.Empty
    Private _lagermengeneinheit As String = String.Empty
    Private _transportzeitText As String = String.Empty
    Private _transportzeit As Decimal
    Private _ausfuehrungsArtArbeitsgang As String = String.Empty
    Private _istGeloescht As Boolean
    Private _materialteileArt As String = String.Empty
    Private _planzeitText As String = String.Empty
    Private _planzeit As Decimal
    ''' <summary>
    ''' Variant handle of the resource article, 0 when none is set. Nonzero values trigger the
    ''' variant-text lookup through Mandant.WawiMethods in SetRessourceFremdarbeit,
    ''' SetRessourceMaterial and the "FF" branch of Read.
    ''' </summary>
    Private _auspraegungsHandle As Integer
    Private _varianteWawi As String = String.Empty
    ''' <summary>
    ''' Not snapshotted. Changing it alone therefore never makes IsDirty return True, and Write does
    ''' not store it.
    ''' </summary>
    Private _hatVariantenWawi As Boolean
    Private _platzHandle As Integer
    Private _istCadFixPos As Boolean
    Private _positionCad As String = String.Empty
    Private _anzahl As Int32
    Private _dim1 As Decimal
    Private _dim2 As Decimal
    Private _dim3 As Decimal
    Private _formelHandle As String = String.Empty
    Private _leistungsgrad As Decimal
    Private _sollEinzelpreis As Decimal
    ''' <summary>
    ''' Semicolon-separated list of BelAgPosID values of child positions that must be deleted, for
    ''' example "17;23". SetFirstArbeitsgangPosition appends to it and
    ''' SaveRessourcenArbeitsgangPositionen deletes the listed rows. While it is non-empty, IsDirty
    ''' stays True.
    ''' </summary>
    Private _arbeitsgangPositionenDeleted As String = String.Empty
    Private _ressourceTyp As String = String.Empty
    ''' <summary>
    ''' Kept in step with _ressourceTyp by the two property setters, with codes 90 to 95 for "MA",
    ''' "AP", "FF", "WZ", "VS" and "AG". Write stores only Ressourcetyp, not this number.
    ''' </summary>
    Private _positionTyp As Int16
    ''' <summary>
    ''' Filled on first access to UserProperties with a clone of the mandant's "Ressourcenposition"
    ''' field definitions. Reset sets it back to Nothing, so the next access builds a fresh clone
    ''' with no values.
    ''' </summary>
    Private _userProperties As UserDefinedFieldCollection
    ''' <summary>
    ''' Declared WithEvents so that CollectionChanged runs the CollectionChanged sub below. Each
    ''' assignment to this field moves the handler to the new collection, and assigning Nothing
    ''' detaches it.
    ''' </summary>
    Private WithEvents _arbeitsgangPositionen As RessourcenArbeitsgangPositionCollection
    ''' <summary>
    ''' Decides in Write between INSERT and UPDATE. Reset clears it, and nothing in this class sets
    ''' it back to False after a successful write.
    ''' </summary>
    Private _isNew As Boolean
    ''' <summary>
    ''' Manual dirty flag set through the IsDirty setter. It only adds to the snapshot comparison;
    ''' clearing it does not hide differences against the ...Load fields.
    ''' </summary>
    Private _isDirty As Boolean

    'felder für Undo
    Private _istCadFixPosLoad As Boolean
    ''' <summary>
    ''' Every ...Load field is the snapshot that IsDirty compares against. Read and Init copy the
    ''' loaded value into it right after setting the live field. Reset gives each one the same
    ''' default as its live field, so a freshly reset position compares equal on all of them except
    ''' the external position, whose snapshot is -1.
    ''' </summary>
    Private _istGeloeschtLoad As Boolean
    Private _dim1Load As Decimal
    Private _dim2Load As Decimal
    Private _dim3Load As Decimal
    Private _leistungsgradLoad As Decimal
    Private _mengeLoad As Decimal
    Private _planzeitLoad As Decimal
    Private _preisLoad As Decimal
    Private _pufferzeitLoad As Decimal
    Private _ruestzeitLoad As Decimal
    Private _sollEinzelpreisLoad As Decimal
    Private _stueckzeitLoad As Decimal
    Private _transportzeitLoad As Decimal
    Private _ueberlappungLoad As Decimal
    Private _ueberlappungMengeLoad As Decimal
    Private _ueberlappungProzentLoad As Decimal
    Private _ueberlappungZeitLoad As Decimal
    Private _umrechnungsfaktorLoad As Decimal
    Private _anzahlLoad As Int32
    Private _auspraegungsHandleLoad As Integer
    Private _auspraegungKopfHandleLoad As Integer
    Private _platzHandleLoad As Integer
    ''' <summary>
    ''' Reset sets this to -1 rather than 0. A position that is reset but never read therefore
    ''' reports IsDirty unless the inherited PositionExtern is also -1.
    ''' </summary>
    Private _positionExternLoad As Integer
    Private _positionExternPraefixLoad As String = String.Empty
    Private _positionExternSuffixLoad As String = String.Empty
    Private _mengeNksLoad As Short
    Private _positionLoad As Integer
    Private _arbeitsgangnummerLoad As String = String.Empty
    Private _artikelnummerLoad As String = String.Empty
    Private _ausfuehrungsArtArbeitsgangLoad As String = String.Empty
    Private _dimensionsTextLoad As String = String.Empty
    Private _fremdfertigerBezeichnungLoad As String = String.Empty
    Private _fremdfertigerMatchcodeLoad As String = String.Empty
    Private _formelHandleLoad As String = String.Empty
    Private _fremdfertigerLoad As String = String.Empty
    Private _istEinmalmengeLoad As String = String.Empty
    Private _lagermengeneinheitLoad As String = String.Empty
    Private _matchcodeLoad As String = String.Empty
    Private _materialteileartLoad As String = String.Empty
    Private _mengeBerechnungLoad As String = String.Empty
    Private _mengeDimensionenLoad As String = String.Empty
    Private _planzeitTextLoad As String = String.Empty
    Private _positionCadLoad As String = String.Empty
    Private _posVarianteLoad As String = String.Empty
    Private _pufferzeitTextLoad As String = String.Empty
    Private _ressourceNummerLoad As String = String.Empty
    Private _ressourceTypLoad As String = String.Empty
    Private _ruestzeitTextLoad As String = String.Empty
    Private _stueckzeitTextLoad As String = String.Empty
    Private _transportzeitTextLoad As String = String.Empty
    Private _ueberlappungTypLoad As String = String.Empty
    Private _ueberlappungZeitTextLoad As String = String.Empty
    Private _varianteLoad As String = String.Empty
    Private _varianteWawiLoad As String = String.Empty

    ''' <summary>
    ''' Snapshots of inherited work-step properties: RessourceTypAG, RessourceNummerAG,
    ''' AnzahlKapazitaeten and ArbeitsgangMindestMenge. Read fills them from RessourceTypAg,
    ''' RessourceNummerAg, KapazAnzahlMax and MindestMengeAg.
    ''' </summary>
    Private _ressourceTypAgLoad As RessourcenListeTypKapazitaetsstellenArten
    Private _ressourceNummerAgLoad As String = String.Empty
    Private _anzahlKapazitaetenLoad As Short
    Private _mindestMengeLoad As Decimal

#End Region

#Region "Properties"

    ''' <summary>
    ''' True if the manual flag is set, if deletions are pending, or if any compared value differs
    ''' from its snapshot. The checks are split over several If blocks, but each block returns True
    ''' on the first difference and only the final line returns False.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            If _isDirty Then Return True


            ' Pending deletions of child positions count as a change even when every field of the
            ' position still equals its snapshot, so that the parent is written and
            ' SaveRessourcenArbeitsgangPositionen runs.
            If _arbeitsgangPositionenDeleted <> String.Empty Then Return True

            ' Mixes private fields with inherited properties such as Preis, PositionExtern and the
            ' Fremdfertiger properties. The inherited ones are compared through their properties
            ' because this class has no field for them.
            If _istCadFixPos <> _istCadFixPosLoad _
               Or _istGeloescht <> _istGeloeschtLoad _
               Or _dim1 <> _dim1Load _
               Or _dim2 <> _dim2Load _
                    Or _dim3 <> _dim3Load _
               Or Leistungsgrad <> _leistungsgradLoad _
               Or _menge <> _mengeLoad _
               Or _planzeit <> _planzeitLoad _
               Or Preis <> _preisLoad _
               Or _pufferzeit <> _pufferzeitLoad _
               Or _ruestzeit <> _ruestzeitLoad _
               Or _sollEinzelpreis <> _sollEinzelpreisLoad _
               Or _stueckzeit <> _stueckzeitLoad _
               Or _transportzeit <> _transportzeitLoad _
               Or _ueberlappung <> _ueberlappungLoad _
               Or _ueberlappungMenge <> _ueberlappungMengeLoad _
               Or _ueberlappungProzent <> _ueberlappungProzentLoad _
               Or _ueberlappungZeit <> _ueberlappungZeitLoad _
               Or _umrechnungsfaktor <> _umrechnungsfaktorLoad _
               Or _anzahl <> _anzahlLoad _
               Or _auspraegungsHandle <> _auspraegungsHandleLoad _
               Or _platzHandle <> _platzHandleLoad _
               Or PositionExtern <> _positionExternLoad _
               Then Return True

            If PositionExternPraefix <> _positionExternPraefixLoad _
                Or PositionExternSuffix <> _positionExternSuffixLoad _
                Then Return True

            ' UserProperties, HatVariantenWawi, BelegPositionsHandle, RessourceMatchcodeAG,
            ' PositionExternAnzeige and the child positions themselves are not compared. Changes
            ' to those alone leave IsDirty False unless the manual flag is set.
            If _mengeNks <> _mengeNksLoad _
                Or Position <> _positionLoad _
                Or _arbeitsgangNummer <> _arbeitsgangnummerLoad _
                Or _artikelnummer <> _artikelnummerLoad _
                Or _auspraegungKopfHandle <> _auspraegungKopfHandleLoad _
                Or _ausfuehrungsArtArbeitsgang <> _ausfuehrungsArtArbeitsgangLoad _
                Or _dimensionsText <> _dimensionsTextLoad _
                Or FremdfertigerBezeichnung <> _fremdfertigerBezeichnungLoad _
                Or FremdfertigerMatchcode <> _fremdfertigerMatchcodeLoad _
                Or _formelHandle <> _formelHandleLoad _
                Or FremdfertigerKonto <> _fremdfertigerLoad _
                Or _istEinmalmenge <> _istEinmalmengeLoad _
                Or _lagermengeneinheit <> _lagermengeneinheitLoad _
                Or _matchcode <> _matchcodeLoad _
                Or _materialteileArt <> _materialteileartLoad _
                Or _mengeBerechnung <> _mengeBerechnungLoad _
                Or _mengeDimensionen <> _mengeDimensionenLoad _
                Or _planzeitText <> _planzeitTextLoad _
                Or _positionCad <> _positionCadLoad _
                Or _positionVariante <> _posVarianteLoad _
                Or _pufferzeitText <> _pufferzeitTextLoad _
                Or _ressourceNummer <> _ressourceNummerLoad _
                Or RessourceTyp <> _ressourceTypLoad _
                Or _ruestzeitText <> _ruestzeitTextLoad _
                Or RessourceTypAG <> _ressourceTypAgLoad _
                Or RessourceNummerAG <> _ressourceNummerAgLoad _
                Or AnzahlKapazitaeten <> _anzahlKapazitaetenLoad _
                Or ArbeitsgangMindestMenge <> _mindestMengeLoad _
                Then Return True

            If _stueckzeitText <> _stueckzeitTextLoad _
               Or _transportzeitText <> _transportzeitTextLoad _
               Or _ueberlappungTyp <> _ueberlappungTypLoad _
               Or _ueberlappungZeitText <> _ueberlappungZeitTextLoad _
               Or _variante <> _varianteLoad _
               Or _varianteWawi <> _varianteWawiLoad _
            Then Return True

            Return False
        End Get

        Set(ByVal value As Boolean)
            ' Only sets the manual flag. Setting False cannot make IsDirty return False while any
            ' snapshot differs or deletions are pending.
            _isDirty = value
        End Set
    End Property

    Public Property IsNew() As Boolean
        Get
            ' IsNew is cleared by Reset. Read does not set it, so a caller that loads a row and
            ' then writes it gets an UPDATE.
            Return _isNew
        End Get
        Set(ByVal value As Boolean)
            _isNew = value
        End Set
    End Property

    ''' <summary>
    ''' Creation goes through the WithEvents field, so the CollectionChanged handler is attached to
    ''' the new collection from the start.
    ''' </summary>
    Public ReadOnly Property ArbeitsgangPositionen() As RessourcenArbeitsgangPositionCollection
        Get
            'verhindert das erkennen von "Undos", wenn erstmalig z.B. eine position unterhalb eines Arbeitsgangs erzeugt wurde
            If _arbeitsgangPositionen Is Nothing Then _
                _arbeitsgangPositionen = New RessourcenArbeitsgangPositionCollection

            Return _arbeitsgangPositionen
        End Get
    End Property

    ''' <summary>
    ''' Setting the code also sets PositionTyp: "MA" gives 90, "AP" 91, "FF" 92, "WZ" 93, "VS" 94
    ''' and "AG" 95. Any other text, including an empty one, changes only the text and leaves
    ''' PositionTyp at its old number.
    ''' </summary>
    Public Property RessourceTyp() As String
        Get
            Return _ressourceTyp
        End Get
        Set(ByVal value As String)
            _ressourceTyp = value

            ' Example: RessourceTyp = "FF" sets _positionTyp to 92, and reading PositionTyp then
            ' returns 92 without any further call.
            Select Case _ressourceTyp
                Case "MA"
                    _positionTyp = 90
                Case "AP"
                    _positionTyp = 91
                Case "FF"
                    _positionTyp = 92
                Case "WZ"
                    _positionTyp = 93
                Case "VS"
                    _positionTyp = 94
                Case "AG"
                    _positionTyp = 95
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Reverse of the RessourceTyp mapping: 90 to 95 set the matching code. Any other number leaves
    ''' _ressourceTyp unchanged, so the two fields can disagree after setting an unmapped number.
    ''' </summary>
    Public Property PositionTyp() As Int16
        Get
            Return _positionTyp
        End Get
        Set(ByVal value As Int16)
            _positionTyp = value

            Select Case _positionTyp
                Case 90
                    _ressourceTyp = "MA"
                Case 91
                    _ressourceTyp = "AP"
                Case 92
                    _ressourceTyp = "FF"
                Case 93
                    _ressourceTyp = "WZ"
                Case 94
                    _ressourceTyp = "VS"
                Case 95
                    _ressourceTyp = "AG"
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing while Mandant is Nothing. Otherwise the first access creates the
    ''' per-position clone, and later accesses return that same instance until Reset or the setter
    ''' replaces it.
    ''' </summary>
    Public Property UserProperties() As UserDefinedFieldCollection
        Get
            ' And evaluates both operands, but Mandant is only dereferenced on the next line,
            ' after the IsNot Nothing check has passed.
            If _userProperties Is Nothing And Mandant IsNot Nothing Then
                'copy from master collection. Detach from Cache items
                _userProperties = Mandant.UserDefinedFieldManager.GetUserDefinedFields("Ressourcenposition").Clone
            End If
            Return _userProperties
        End Get
        Set(ByVal value As UserDefinedFieldCollection)
            ' The assigned collection is used as given, not cloned. CopyValues passes in its own
            ' clone so that two positions never share one collection.
            _userProperties = Nothing
            _userProperties = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so position("Feld") reads or writes a user-defined field by name. It goes
    ''' through UserProperties and therefore needs a Mandant; with none, UserProperties is Nothing
    ''' and the Contains call fails.
    ''' </summary>
    Public Default Property UserDefinedProperty(ByVal name As String) As Object
        Get
            If UserProperties.Contains(name) Then
                Return UserProperties.Item(name).Value
            Else
                ' Unknown names yield DBNull.Value rather than an exception, so a caller cannot
                ' tell a missing field from a field whose value is DBNull.
                Return DBNull.Value
            End If
        End Get
        Set(ByVal value As Object)
            ' Unknown names are ignored silently; the value is not stored anywhere.
            If UserProperties.Contains(name) Then
                UserProperties.Item(name).Value = value
            End If
        End Set
    End Property

    Public Property Artikelnummer() As String
        Get
            Return _artikelnummer
        End Get
        Set(ByVal value As String)
            _artikelnummer = value
        End Set
    End Property

    Public Property Variante() As String
        Get
            Return _variante
        End Get
        Set(ByVal value As String)
            _variante = value
        End Set
    End Property

    Public Property BelegPositionsHandle() As Integer
        Get
            Return _belegPositionsHandle
        End Get
        Set(ByVal value As Integer)
            _belegPositionsHandle = value
        End Set
    End Property

    Public Property AuspraegungKopfHandle() As Integer
        Get
            Return _auspraegungKopfHandle
        End Get
        Set(ByVal value As Integer)
            _auspraegungKopfHandle = value
        End Set
    End Property

    Public Property PositionVariante() As String
        Get
            Return _positionVariante
        End Get
        Set(ByVal value As String)
            _positionVariante = value
        End Set
    End Property

    Public Property RessourceNummer() As String
        Get
            Return _ressourceNummer
        End Get
        Set(ByVal value As String)
            _ressourceNummer = value
        End Set
    End Property

    Public Property ArbeitsgangNummer() As String
        Get
            Return _arbeitsgangNummer
        End Get
        Set(ByVal value As String)
            _arbeitsgangNummer = value
        End Set
    End Property

    ''' <summary>
    ''' Go by IsDirty here: it compares _matchcode with _matchcodeLoad, so assigning a different
    ''' matchcode makes IsDirty return True.
    ''' </summary>
    Public Property Matchcode() As String
        Get
            Return _matchcode
        End Get
        Set(ByVal value As String)
            _matchcode = value
            ' Ändern des Matchcode hat keine direkte Auswirkung auf das Dirty-Flag der Ressourcenposition, 
            ' die Ressourcenliste (Beleg) und Operation kann sich aber unabhängig geändert haben.
        End Set
    End Property

    ''' <summary>
    ''' IsDirty also compares _dimensionsText with its snapshot, so a new text counts as a change.
    ''' </summary>
    Public Property DimensionsText() As String
        Get
            Return _dimensionsText
        End Get
        Set(ByVal value As String)
            _dimensionsText = value
            ' Ändern des DimensionsText hat keine direkte Auswirkung auf das Dirty-Flag der Ressourcenposition, 
            ' die Ressourcenliste (Beleg) und Operation kann sich aber unabhängig geändert haben.
        End Set
    End Property

    ''' <summary>
    ''' The master-data setters give it different starting values: 1 in SetRessourceMaterial, 0 for
    ''' work steps and tools. Write stores it through Str, so the decimal separator is always a
    ''' period.
    ''' </summary>
    Public Property Menge() As Decimal
        Set(ByVal value As Decimal)
            _menge = value
        End Set
        Get
            Return _menge
        End Get
    End Property

    ''' <summary>
    ''' Filled from DezimalstellenLager of the resource article in SetRessourceFremdarbeit and
    ''' SetRessourceMaterial, and from MengeNKS in Read.
    ''' </summary>
    Public Property MengeNks() As Short
        Set(ByVal value As Short)
            _mengeNks = value
        End Set
        Get
            Return _mengeNks
        End Get
    End Property

    Public Property MengeBerechnung() As String
        Set(ByVal value As String)
            _mengeBerechnung = value
        End Set
        Get
            Return _mengeBerechnung
        End Get
    End Property

    Public Property MengeDimensionen() As String
        Set(ByVal value As String)
            _mengeDimensionen = value
        End Set
        Get
            Return _mengeDimensionen
        End Get
    End Property

    Public Property Umrechnungsfaktor() As Decimal
        Set(ByVal value As Decimal)
            _umrechnungsfaktor = value
        End Set
        Get
            Return _umrechnungsfaktor
        End Get
    End Property

    ''' <summary>
    ''' Expects AntwortJa or AntwortNein, because Write converts the text with CBool2 before it
    ''' stores the Boolean.
    ''' </summary>
    Public Property IstEinmalmenge() As String
        Set(ByVal value As String)
            _istEinmalmenge = value
        End Set
        Get
            Return _istEinmalmenge
        End Get
    End Property

    ''' <summary>
    ''' This text, not the Ruestzeit decimal, is what Write converts into the stored Ruestzeit
    ''' column.
    ''' </summary>
    Public Property RuestzeitText() As String
        Set(ByVal value As String)
            _ruestzeitText = value
        End Set
        Get
            Return _ruestzeitText
        End Get
    End Property

    ''' <summary>
    ''' Compared in IsDirty, but Write recomputes the stored Ruestzeit from RuestzeitText. A change
    ''' made only here marks the position dirty without changing the stored time.
    ''' </summary>
    Public Property Ruestzeit() As Decimal
        Set(ByVal value As Decimal)
            _ruestzeit = value
        End Set
        Get
            Return _ruestzeit
        End Get
    End Property

    Public Property StueckzeitText() As String
        Set(ByVal value As String)
            _stueckzeitText = value
        End Set
        Get
            Return _stueckzeitText
        End Get
    End Property

    Public Property Stueckzeit() As Decimal
        Set(ByVal value As Decimal)
            _stueckzeit = value
        End Set
        Get
            Return _stueckzeit
        End Get
    End Property

    Public Property PufferzeitText() As String
        Set(ByVal value As String)
            _pufferzeitText = value
        End Set
        Get
            Return _pufferzeitText
        End Get
    End Property

    Public Property Pufferzeit() As Decimal
        Set(ByVal value As Decimal)
            _pufferzeit = value
        End Set
        Get
            Return _pufferzeit
        End Get
    End Property

    Public Property UeberlappungZeitText() As String
        Set(ByVal value As String)
            _ueberlappungZeitText = value
        End Set
        Get
            Return _ueberlappungZeitText
        End Get
    End Property

    Public Property UeberlappungZeit() As Decimal
        Set(ByVal value As Decimal)
            _ueberlappungZeit = value
        End Set
        Get
            Return _ueberlappungZeit
        End Get
    End Property


    Public Property UeberlappungMenge() As Decimal
        Set(ByVal value As Decimal)
            _ueberlappungMenge = value
        End Set
        Get
            Return _ueberlappungMenge
        End Get
    End Property

    ''' <summary>
    ''' Derived value that Read sets from UeberlappungTyp. Setting it here changes only this field;
    ''' UeberlappungMenge and UeberlappungProzent, which Write stores, stay as they are.
    ''' </summary>
    Public Property Ueberlappung() As Decimal
        Set(ByVal value As Decimal)
            _ueberlappung = value
        End Set
        Get
            Return _ueberlappung
        End Get
    End Property

    Public Property UeberlappungProzent() As Decimal
        Set(ByVal value As Decimal)
            _ueberlappungProzent = value
        End Set
        Get
            Return _ueberlappungProzent
        End Get
    End Property


    ''' <summary>
    ''' Read uses "M" and "P" to choose which of UeberlappungMenge and UeberlappungProzent becomes
    ''' Ueberlappung; other values leave Ueberlappung unchanged.
    ''' </summary>
    Public Property UeberlappungTyp() As String
        Set(ByVal value As String)
            _ueberlappungTyp = value
        End Set
        Get
            Return _ueberlappungTyp
        End Get
    End Property

    Public Property Lagermengeneinheit() As String
        Set(ByVal value As String)
            _lagermengeneinheit = value
        End Set
        Get
            Return _lagermengeneinheit
        End Get
    End Property

    Public Property TransportzeitText() As String
        Set(ByVal value As String)
            _transportzeitText = value
        End Set
        Get
            Return _transportzeitText
        End Get
    End Property

    Public Property Transportzeit() As Decimal
        Set(ByVal value As Decimal)
            _transportzeit = value
        End Set
        Get
            Return _transportzeit
        End Get
    End Property

    Public Property AusfuehrungsArtArbeitsgang() As String
        Set(ByVal value As String)
            _ausfuehrungsArtArbeitsgang = value
        End Set
        Get
            Return _ausfuehrungsArtArbeitsgang
        End Get
    End Property

    ''' <summary>
    ''' Stored by Write as a 0/nonzero flag in IstGeloescht. No method in this class filters or
    ''' skips positions by it.
    ''' </summary>
    Public Property IstGeloescht() As Boolean
        Set(ByVal value As Boolean)
            _istGeloescht = value
        End Set
        Get
            Return _istGeloescht
        End Get
    End Property

    Public Property Materialteileart() As String
        Get
            Return _materialteileArt
        End Get
        Set(ByVal value As String)
            _materialteileArt = value
        End Set
    End Property

    Public Property PlanzeitText() As String
        Set(ByVal value As String)
            _planzeitText = value
        End Set
        Get
            Return _planzeitText
        End Get
    End Property

    Public Property Planzeit() As Decimal
        Get
            Return _planzeit
        End Get
        Set(ByVal value As Decimal)
            _planzeit = value
        End Set
    End Property

    ''' <summary>
    ''' Write stores it in AuspraegungID. SetRessourceMaterial overwrites it with the handle of the
    ''' found variant row.
    ''' </summary>
    Public Property AuspraegungsHandle() As Integer
        Get
            Return _auspraegungsHandle
        End Get
        Set(ByVal value As Integer)
            _auspraegungsHandle = value
        End Set
    End Property

    Public Property VarianteWawi() As String
        Get
            Return _varianteWawi
        End Get
        Set(ByVal value As String)
            _varianteWawi = value
        End Set
    End Property

    ''' <summary>
    ''' Read sets it from a handle above 0 and a licence option. SetRessourceMaterial sets it from a
    ''' non-empty variant text, but only while the Varianten licence option is available.
    ''' </summary>
    Public Property HatVariantenWawi() As Boolean
        Get
            Return _hatVariantenWawi
        End Get
        Set(ByVal value As Boolean)
            _hatVariantenWawi = value
        End Set
    End Property

    Public Property PlatzHandle() As Integer
        Get
            Return _platzHandle
        End Get
        Set(ByVal value As Integer)
            _platzHandle = value
        End Set
    End Property


    Public Property IstCadFixPos() As Boolean
        Get
            Return _istCadFixPos
        End Get
        Set(ByVal value As Boolean)
            _istCadFixPos = value
        End Set
    End Property

    Public Property PositionCad() As String
        Get
            Return _positionCad
        End Get
        Set(ByVal value As String)
            _positionCad = value
        End Set
    End Property

    '2008_11_25
    ''' <summary>
    ''' Anzahl zur Einzelpreisberechnung für CAD/MES Positionen, Lesen und Berechnung erfolgt im Treiber
    ''' </summary>
    Public Property Anzahl() As Int32
        Get
            Return _anzahl
        End Get
        Set(ByVal Value As Int32)
            _anzahl = Value
        End Set
    End Property

    ''' <summary>
    ''' Dimension 1, feste Höhen/Längenmaße (Line_Dimension)
    ''' </summary>
    Public Property Dim1() As Decimal
        Get
            ' Dim1 to Dim3 are stored through Str and compared in IsDirty; this class does not
            ' calculate them.
            Return _dim1
        End Get
        Set(ByVal Value As Decimal)
            _dim1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Dimension 2, feste Höhen/Längenmaße (Line_Dimension)
    ''' </summary>
    Public Property Dim2() As Decimal
        Get
            Return _dim2
        End Get
        Set(ByVal Value As Decimal)
            _dim2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Dimension 3, feste Höhen/Längenmaße (Line_Dimension)
    ''' </summary>
    Public Property Dim3() As Decimal
        Get
            Return _dim3
        End Get
        Set(ByVal Value As Decimal)
            _dim3 = Value
        End Set
    End Property


    ''' <summary>
    ''' Verweis auf Formel
    ''' </summary>
    Public Property FormelHandle() As String
        Get
            Return _formelHandle
        End Get
        Set(ByVal Value As String)
            _formelHandle = Value
        End Set
    End Property

    ''' <summary>
    ''' Reset and its snapshot both start at 100, so the default never counts as a change.
    ''' SetArbeitsgangPositionDefault fills the Leistungsgrad of the child position, not this one.
    ''' </summary>
    Public Property Leistungsgrad() As Decimal
        Get
            Return _leistungsgrad
        End Get
        Set(ByVal value As Decimal)
            _leistungsgrad = value
        End Set
    End Property

    Public Property SollEinzelpreis() As Decimal
        Get
            Return _sollEinzelpreis
        End Get
        Set(ByVal value As Decimal)
            _sollEinzelpreis = value
        End Set
    End Property

    ''' <summary>
    ''' Liste der gelöschten Belegpositionshandles ArbeitsgangPositionenDeleted, Ressourcenpositionen mit Positionstyp "Arbeitsgang"
    ''' </summary>
    ''' <remarks>
    ''' Gelöschte AgPositionen werden aus dem DB-Strukten gelöscht
    ''' </remarks>
    Public Property ArbeitsgangPositionenDeleted() As String
        Get
            Return _arbeitsgangPositionenDeleted
        End Get
        Set(ByVal value As String)
            ' Assigning replaces the whole list. SetFirstArbeitsgangPosition appends with a ";"
            ' separator instead, so assign only complete lists in that format.
            _arbeitsgangPositionenDeleted = value
        End Set
    End Property

#End Region

#Region "Ctor"

    ''' <summary>
    ''' Passes the mandant to the base class. Every database method and the lazy UserProperties
    ''' clone depend on it.
    ''' </summary>
    Public Sub New(ByVal mandant As Mandant)
        MyBase.New(mandant)
    End Sub

    ''' <summary>
    ''' Passes no mandant. Write returns False and UserProperties stays Nothing until a Mandant is
    ''' available.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Clears everything through Reset, then sets the article and variant key and their snapshots,
    ''' so neither counts as a change. Always returns True.
    ''' </summary>
    Public Function Init(ByVal artikelnummer As String, _
                         ByVal variante As String) As Boolean
        Dim returnValue As Boolean = True

        Reset()

        ' Setting the snapshot on the same line as the field keeps IsDirty False for the key,
        ' which the UPDATE in Write never changes anyway.
        Me._artikelnummer = artikelnummer : _artikelnummerLoad = _artikelnummer
        Me._variante = variante : _varianteLoad = _variante


        Return returnValue
    End Function

    ''' <summary>
    ''' Für Ressourcenmontage
    ''' </summary>
    Public Function Init(ByVal artikelnummer As String,
                         ByVal variante As String,
                         ByVal auspraegungKopfHandle As Integer) As Boolean

        ' Same as the two-argument Init but also sets the head variant handle and its snapshot,
        ' which the UPDATE in Write adds to its WHERE clause.
        Dim returnValue As Boolean = True

        Reset()

        Me._artikelnummer = artikelnummer : _artikelnummerLoad = _artikelnummer
        Me._variante = variante : _varianteLoad = _variante
        Me._auspraegungKopfHandle = auspraegungKopfHandle : _auspraegungKopfHandleLoad = _auspraegungKopfHandle

        Return returnValue
    End Function

    ''' <summary>
    ''' Brings the live fields and their snapshots back to the same defaults, so directly after
    ''' Reset IsDirty is False apart from the external position, whose snapshot is -1. Assignments
    ''' go to fields, not setters, so RessourceTyp and PositionTyp are cleared separately. Inherited
    ''' values such as Position, Preis and the Fremdfertiger properties are set through their
    ''' properties. Always returns True.
    ''' </summary>
    Public Function Reset() As Boolean

        Me._auspraegungsHandle = 0
        Me._hatVariantenWawi = False
        Me._varianteWawi = String.Empty
        Me._platzHandle = 0
        Me._ressourceTyp = String.Empty
        Me._positionTyp = 0

        Me._artikelnummer = String.Empty
        Me._variante = String.Empty
        Me._auspraegungKopfHandle = 0
        ' Position belongs to the base class, so it is reset through the property; its snapshot is
        ' cleared further down.
        Me.Position = 0
        Me._positionVariante = String.Empty
        Me._planzeitText = String.Empty
        Me._planzeit = 0

        Me._ressourceNummer = String.Empty
        Me._arbeitsgangNummer = String.Empty
        Me._matchcode = String.Empty
        Me._dimensionsText = String.Empty
        Me._menge = 0
        Me._mengeNks = 0
        Me._mengeBerechnung = String.Empty
        Me._mengeDimensionen = String.Empty
        Me._umrechnungsfaktor = 0
        ' Default for the once-quantity flag is the "no" resource text, matched by
        ' _istEinmalmengeLoad further down so the default is not a change.
        Me._istEinmalmenge = My.Resources.AntwortNein
        Me._ruestzeitText = String.Empty
        Me._ruestzeit = 0
        Me._stueckzeitText = String.Empty
        Me._stueckzeit = 0
        Me._pufferzeitText = String.Empty
        Me._pufferzeit = 0
        Me._ueberlappungMenge = 0
        Me._ueberlappungZeitText = String.Empty
        Me._ueberlappungZeit = 0
        Me._ueberlappung = 0
        Me._ueberlappungTyp = String.Empty
        Me._ueberlappungProzent = 0
        Me.Preis = Decimal.Zero 'da vorberechnete Position auf Documentation-Table
        Me._lagermengeneinheit = String.Empty
        Me._transportzeitText = String.Empty
        Me._transportzeit = 0
        Me._ausfuehrungsArtArbeitsgang = String.Empty
        Me._istGeloescht = False
        Me._materialteileArt = String.Empty
        ' Set through the property and matched by _leistungsgradLoad = 100 below, so a reset
        ' position is not dirty because of it.
        Me.Leistungsgrad = 100
        Me._userProperties = Nothing
        Me._istCadFixPos = False
        Me._positionCad = String.Empty
        Me._anzahl = 0
        Me._dim1 = 0
        Me._dim2 = 0
        Me._dim3 = 0
        Me._formelHandle = String.Empty
        Me.FremdfertigerBezeichnung = String.Empty
        Me.FremdfertigerKonto = String.Empty
        Me._sollEinzelpreis = 0
        Me.FremdfertigerMatchcode = String.Empty

        Me._arbeitsgangPositionenDeleted = String.Empty
        ' Assigning Nothing detaches the CollectionChanged handler and drops all children without
        ' queueing their handles for deletion. The next access to ArbeitsgangPositionen creates an
        ' empty collection.
        Me._arbeitsgangPositionen = Nothing

        ' After Reset a position is neither new nor flagged. Callers that want an INSERT must set
        ' IsNew afterwards.
        Me._isNew = False
        Me._isDirty = False

        'Undo-Felder resetten

        Me._istCadFixPosLoad = False
        Me._istGeloeschtLoad = False
        Me._dim1Load = 0
        Me._dim2Load = 0
        Me._dim3Load = 0
        Me._leistungsgradLoad = 100
        Me._mengeLoad = 0
        Me._planzeitLoad = 0
        Me._preisLoad = 0
        Me._pufferzeitLoad = 0
        Me._ruestzeitLoad = 0
        Me._sollEinzelpreisLoad = 0
        Me._stueckzeitLoad = 0
        Me._transportzeitLoad = 0
        Me._ueberlappungLoad = 0
        Me._ueberlappungMengeLoad = 0
        Me._ueberlappungProzentLoad = 0
        Me._ueberlappungZeitLoad = 0
        Me._umrechnungsfaktorLoad = 0
        Me._anzahlLoad = 0

        Me._auspraegungsHandleLoad = 0
        Me._auspraegungKopfHandleLoad = 0
        Me._platzHandleLoad = 0
        ' The only snapshot that does not match its live default; see the note on
        ' _positionExternLoad.
        Me._positionExternLoad = -1
        Me._mengeNksLoad = 0
        Me._positionLoad = 0

        Me._arbeitsgangnummerLoad = String.Empty
        Me._artikelnummerLoad = String.Empty
        Me._ausfuehrungsArtArbeitsgangLoad = String.Empty
        Me._dimensionsTextLoad = String.Empty
        Me._fremdfertigerBezeichnungLoad = String.Empty
        Me._fremdfertigerMatchcodeLoad = String.Empty
        Me._formelHandleLoad = String.Empty
        Me._fremdfertigerLoad = String.Empty
        Me._istEinmalmengeLoad = My.Resources.AntwortNein
        Me._lagermengeneinheitLoad = String.Empty
        Me._matchcodeLoad = String.Empty
        Me._materialteileartLoad = String.Empty
        Me._mengeBerechnungLoad = String.Empty
        Me._mengeDimensionenLoad = String.Empty
        Me._planzeitTextLoad = String.Empty
        Me._positionCadLoad = String.Empty
        Me._posVarianteLoad = String.Empty
        Me._pufferzeitTextLoad = String.Empty
        Me._ressourceNummerLoad = String.Empty
        Me._ressourceTypLoad = String.Empty
        Me._ruestzeitTextLoad = String.Empty
        Me._stueckzeitTextLoad = String.Empty
        Me._transportzeitTextLoad = String.Empty
        Me._ueberlappungTypLoad = String.Empty
        Me._ueberlappungZeitTextLoad = String.Empty
        Me._varianteLoad = String.Empty
        Me._varianteWawiLoad = String.Empty
        Me._positionExternPraefixLoad = String.Empty
        Me._positionExternSuffixLoad = String.Empty

        'Felder vom Arbeitsgang-Positionstyp
        Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert
        ' RessourceTypAG and its snapshot both start at NichtDefiniert. SetRessourceArbeitsgang
        ' only assigns the default work-step resource while this value and RessourceNummerAG are
        ' still unset.
        Me._ressourceTypAgLoad = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert
        Me.RessourceNummerAG = String.Empty
        Me._ressourceNummerAgLoad = String.Empty
        Me.RessourceMatchcodeAG = String.Empty
        Me.AnzahlKapazitaeten = 0
        Me._anzahlKapazitaetenLoad = 0
        ' Minimum quantity and its snapshot both start at 1, not 0.
        Me.ArbeitsgangMindestMenge = 1
        Me._mindestMengeLoad = 1

        Return True
    End Function

    ''' <summary>
    ''' Copies the values of another position into this one but leaves IsNew, the manual flag, the
    ''' key handle BelegPositionsHandle and all ...Load snapshots untouched. After copying into a
    ''' reset position, every field that differs from the defaults therefore makes IsDirty return
    ''' True.
    ''' </summary>
    Public Sub CopyValues(ByVal position As RessourcenPosition)
        ' Both setters keep the code and the number in step. PositionTyp is applied last, so if
        ' the source's two values disagree, the number wins whenever it is one of 90 to 95.
        RessourceTyp = position.RessourceTyp
        PositionTyp = position.PositionTyp

        _artikelnummer = position.Artikelnummer
        _variante = position.Variante

        Me.Position = position.Position
        _positionVariante = position.PositionVariante
        _auspraegungsHandle = position.AuspraegungsHandle
        _auspraegungKopfHandle = position.AuspraegungKopfHandle
        _hatVariantenWawi = position.HatVariantenWawi
        _varianteWawi = position.VarianteWawi
        _platzHandle = position.PlatzHandle

        _planzeitText = position.PlanzeitText
        _planzeit = position.Planzeit
        _ressourceNummer = position.RessourceNummer
        _arbeitsgangNummer = position.ArbeitsgangNummer
        _matchcode = position.Matchcode
        _dimensionsText = position.DimensionsText
        _menge = position.Menge
        _mengeNks = position.MengeNks
        _mengeBerechnung = position.MengeBerechnung
        _mengeDimensionen = position.MengeDimensionen
        _umrechnungsfaktor = position.Umrechnungsfaktor
        _istEinmalmenge = position.IstEinmalmenge
        _ruestzeitText = position.RuestzeitText
        _ruestzeit = position.Ruestzeit
        _stueckzeitText = position.StueckzeitText
        _stueckzeit = position.Stueckzeit
        _pufferzeitText = position.PufferzeitText
        _pufferzeit = position.Pufferzeit
        _ueberlappungMenge = position.UeberlappungMenge
        Leistungsgrad = position.Leistungsgrad
        _ueberlappung = position.Ueberlappung
        _ueberlappungProzent = position.UeberlappungProzent
        _ueberlappungTyp = position.UeberlappungTyp
        _ueberlappungZeitText = position.UeberlappungZeitText
        _ueberlappungZeit = position.UeberlappungZeit
        Preis = position.Preis
        _lagermengeneinheit = position.Lagermengeneinheit
        _transportzeitText = position.TransportzeitText
        _transportzeit = position.Transportzeit
        _ausfuehrungsArtArbeitsgang = position.AusfuehrungsArtArbeitsgang
        PositionExtern = position.PositionExtern
        PositionExternAnzeige = position.PositionExternAnzeige
        PositionExternPraefix = position.PositionExternPraefix
        PositionExternSuffix = position.PositionExternSuffix
        RessourceTypAG = position.RessourceTypAG
        RessourceNummerAG = position.RessourceNummerAG
        AnzahlKapazitaeten = position.AnzahlKapazitaeten
        RessourceMatchcodeAG = position.RessourceMatchcodeAG
        ArbeitsgangMindestMenge = position.ArbeitsgangMindestMenge

        _materialteileArt = position.Materialteileart

        _istCadFixPos = position.IstCadFixPos
        _positionCad = position.PositionCad
        _anzahl = position.Anzahl
        _dim1 = position.Dim1
        _dim2 = position.Dim2
        _dim3 = position.Dim3
        _formelHandle = position.FormelHandle

        FremdfertigerKonto = position.FremdfertigerKonto
        _sollEinzelpreis = position.SollEinzelpreis
        FremdfertigerMatchcode = position.FremdfertigerMatchcode
        FremdfertigerBezeichnung = position.FremdfertigerBezeichnung

        ' Reading the source's ArbeitsgangPositionen creates an empty collection there if it had
        ' none. Children are copied only when there are some; otherwise this position keeps its
        ' current collection.
        If position.ArbeitsgangPositionen.Count > 0 Then

            ' Assigning the WithEvents field attaches the CollectionChanged handler to the new
            ' collection before the copies are added.
            _arbeitsgangPositionen = New RessourcenArbeitsgangPositionCollection

            For Each arbeitsgangPosition As RessourcenArbeitsgangPosition In position.ArbeitsgangPositionen
                ' Each child is a new object, reset and then filled by its own CopyValues, so
                ' later edits on either position do not reach the other.
                Dim targetArbeitsgangPosition As New RessourcenArbeitsgangPosition(Mandant)
                targetArbeitsgangPosition.Reset()
                targetArbeitsgangPosition.CopyValues(arbeitsgangPosition)
                _arbeitsgangPositionen.Add(targetArbeitsgangPosition)

            Next
        End If

        ' The source's UserProperties getter may build its clone first. The extra Clone here keeps
        ' the two positions from sharing one field collection.
        If position.UserProperties IsNot Nothing Then UserProperties = position.UserProperties.Clone

    End Sub


    ''' <summary>
    ''' Delegates with the resource type, number, position variant and variant handle of this
    ''' position. The two trailing Boolean flags are passed as True and False.
    ''' </summary>
    Public Function IstRessourcenliste() As Boolean
        Return RessourcenTools.IstRessourcenliste(Mandant, RessourceTyp, _ressourceNummer, _positionVariante, _auspraegungsHandle, True, False)
    End Function

    ''' <summary>
    ''' Passes a throw-away handle of 0 to the main overload, so variant selection in
    ''' SetRessourceMaterial works with AuspraegungID 0 and any change to the handle is discarded.
    ''' </summary>
    Public Function SetRessource(ByVal ressourceNummer As String) As Boolean
        Dim auspraegunsHandleTemp As Integer = 0
        Return SetRessource(ressourceNummer, auspraegunsHandleTemp)
    End Function

    ''' <summary>
    ''' Does nothing and returns False unless both the resource type and the number are set.
    ''' Otherwise it clears all user-defined values first, so fields the new master record does not
    ''' supply do not keep values from the previous resource, then fills fields according to the
    ''' type. Types "AP" and "FF" have no branch here; external work is set through
    ''' SetRessourceFremdarbeit.
    ''' </summary>
    Public Function SetRessource(ByVal ressourceNummer As String, ByRef auspraegungsHandle As Integer) As Boolean


        Dim returnValue As Boolean = False

        If _ressourceTyp <> String.Empty AndAlso ressourceNummer <> String.Empty Then
            'UserProperty zurücksetzen
            UserProperties.ToList.ForEach(Sub(up As UserDefinedField) up.ResetValue())

            ' "MA" and "VS" read an article variant, "AG" a work step and "WZ" a tool. Only the
            ' article path passes the variant handle on, and it can change it through ByRef.
            Select Case _ressourceTyp
                Case "MA", "VS"
                    returnValue = SetRessourceMaterial(ressourceNummer, auspraegungsHandle)

                Case "AG"
                    SetRessourceArbeitsgang(ressourceNummer)
                Case "WZ"
                    returnValue = SetRessourceWerkzeug(ressourceNummer)

            End Select
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Prepares the position for external work. It clears buffer and overlap values, optionally
    ''' pulls defaults from the work step record when comeFrom is "AG", then looks up the resource
    ''' article and, if a supplier account is set, zeroes Preis and calls the inherited
    ''' SetFremdfertigerProperty. Returns True on success; any exception is replaced by an
    ''' OfficeLineException carrying FehlerSetzenRessourceFremdarbeit, so the original cause is not
    ''' passed on.
    ''' </summary>
    Public Function SetRessourceFremdarbeit(ByVal comeFrom As String) As Boolean
        Dim returnValue As Boolean

        Dim sqlString As String = String.Empty

        Try
            _istEinmalmenge = My.Resources.AntwortNein
            _pufferzeitText = String.Empty
            _pufferzeit = 0
            _ueberlappungMenge = 0
            _ueberlappungZeitText = String.Empty
            _ueberlappungZeit = 0
            ' A factor that Info.IsNullOrEmpty treats as empty becomes 1, so the factor is never
            ' left empty here; a factor already set is kept.
            If Info.IsNullOrEmpty(_umrechnungsfaktor) Then _
                _umrechnungsfaktor = 1

            ' Only this caller value reads the work step record. The record is found through
            ' _arbeitsgangNummer, so the work step number has to be set before the call.
            If comeFrom = "AG" Then
                sqlString = "SELECT Artikelnummer, AuspraegungID,TransportzeitFremd,TransportZeitFremdText,StueckzeitFremd," _
                    & "StueckzeitFremdText,Lieferant,Bezeichnung1,Bezeichnung2,Dimensionstext " _
                    & "FROM ELBELORPPSArbeitsgaenge " _
                    & "WHERE Mandant = " & Mandant.Id _
                    & " AND Arbeitsgangnummer = " & SqlStrings.ToSqlString(_arbeitsgangNummer)
                Using arbeitsgaengeFremdReader As IGenericReader = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString).ExecuteReader
                    If arbeitsgaengeFremdReader.Read Then
                        ' Each default from the work step is copied only if the position has no
                        ' value yet, so values the user entered earlier survive. The resource
                        ' number and the variant handle are taken together, keeping them
                        ' consistent.
                        If Info.IsNullOrEmpty(_ressourceNummer) Then
                            _ressourceNummer = arbeitsgaengeFremdReader.GetString("Artikelnummer")
                            _auspraegungsHandle = arbeitsgaengeFremdReader.GetInt32("AuspraegungID")
                        End If

                        If Info.IsNullOrEmpty(_transportzeit) Then
                            _transportzeit = arbeitsgaengeFremdReader.GetDecimal("TransportzeitFremd")
                            _transportzeitText = arbeitsgaengeFremdReader.GetString("TransportzeitFremdText")
                        End If
                        If Info.IsNullOrEmpty(_stueckzeit) Then
                            _stueckzeit = arbeitsgaengeFremdReader.GetDecimal("StueckzeitFremd")
                            _stueckzeitText = arbeitsgaengeFremdReader.GetString("StueckzeitFremdText")
                        End If
                        If Info.IsNullOrEmpty(FremdfertigerKonto) Then
                            FremdfertigerKonto = arbeitsgaengeFremdReader.GetString("Lieferant")
                        End If

                        ' Builds the text from the record, for example Bezeichnung1 "Lackieren",
                        ' Bezeichnung2 "blau" and Dimensionstext "2 Schichten" give "Lackieren
                        ' blau", a line break, then "2 Schichten". The space is added only after a
                        ' non-empty first part and the line break only when both sides are
                        ' non-empty. Unlike the values above, the text is always replaced.
                        _dimensionsText = arbeitsgaengeFremdReader.GetString("Bezeichnung1")
                        If Not Info.IsNullOrEmpty(_dimensionsText) Then _dimensionsText &= " "
                        _dimensionsText &= arbeitsgaengeFremdReader.GetString("Bezeichnung2")
                        If Not Info.IsNullOrEmpty(_dimensionsText) And Not Info.IsNullOrEmpty(arbeitsgaengeFremdReader("Dimensionstext")) Then _dimensionsText &= vbCrLf
                        _dimensionsText &= arbeitsgaengeFremdReader.GetString("Dimensionstext")
                    End If
                End Using
            End If

            ' Looks up the resource article when a number is set, either from the caller or from
            ' the work step record just read.
            If _ressourceNummer <> String.Empty Then

                sqlString = "SELECT Lagermengeneinheit, DezimalstellenLager, Matchcode " _
                          & "FROM KHKArtikel WITH(ReadUncommitted) " _
                          & "WHERE Mandant = " & Mandant.Id _
                          & " AND Artikelnummer = " & SqlStrings.ToSqlString(_ressourceNummer)
                Using articleReader As IGenericReader = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString).ExecuteReader
                    ' An unknown article clears the resource number and its variant handle, so an
                    ' external-work position never keeps a number that does not exist as an
                    ' article.
                    If Not articleReader.Read Then
                        _ressourceNummer = String.Empty
                        _auspraegungsHandle = 0
                    Else
                        _lagermengeneinheit = articleReader.GetString("Lagermengeneinheit")
                        _mengeNks = articleReader.GetInt16("DezimalstellenLager")
                        _matchcode = articleReader.GetString("Matchcode")
                        FremdfertigerBezeichnung = _matchcode
                        ' With a variant handle, the text from GetArtikelVariantenText (second
                        ' argument 0) is appended after a space, for example matchcode "Blech"
                        ' plus variant text "rot" gives "Blech rot".
                        If Not Info.IsNullOrEmpty(_auspraegungsHandle) Then
                            FremdfertigerBezeichnung = _matchcode & " " & Mandant.WawiMethods.GetArtikelVariantenText(_auspraegungsHandle, 0)
                        End If
                    End If
                End Using
            End If
            ' Preis is zeroed before the inherited SetFremdfertigerProperty runs for the supplier
            ' account; without an account both steps are skipped and Preis keeps its value.
            If FremdfertigerKonto <> String.Empty Then
                Preis = 0
                SetFremdfertigerProperty()
            End If

            returnValue = True
        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenRessourceFremdarbeit)
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Arbeitsgang positionieren und Werte aus Stammdtaen holen
    ''' </summary>
    ''' <remarks>Wenn kein Arbeitsgang gefunden wird, dann return = true</remarks>
    Public Function SetArbeitsgang(ByVal arbeitsgangNummer As String) As Boolean
        ' Returns False without touching the database when the number is empty, and True whenever
        ' a lookup ran, including when no work step record was found; in that case the position
        ' stays unchanged. Any exception becomes an OfficeLineException with
        ' FehlerSetzenArbeitsgang.
        Dim returnValue As Boolean

        Dim sqlString As String = String.Empty
        Dim neArbeitsgangPosition As RessourcenArbeitsgangPosition

        Try

            If arbeitsgangNummer <> String.Empty Then

                sqlString = "SELECT DefaultRessourceTyp," _
                            & "DefaultRessourcenummer," _
                            & "Bezeichnung1," _
                            & "Bezeichnung2," _
                            & "Dimensionstext," _
                            & "Umrechnungsfaktor, " _
                            & "Ruestzeittext, Ruestzeit,Stueckzeittext,Stueckzeit " _
                          & "FROM ELBELORPpsArbeitsgaenge WITH(ReadUncommitted) " _
                          & "WHERE Mandant = " & Mandant.Id _
                          & " AND Arbeitsgangnummer = " & SqlStrings.ToSqlString(arbeitsgangNummer)

                Using agReader As IGenericReader = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString).ExecuteReader
                    ' The work step number is taken over only when the record exists, so an
                    ' unknown number leaves the old one in place.
                    If agReader.Read Then
                        _arbeitsgangNummer = arbeitsgangNummer
                        ' "E" is filled in only when no execution kind is set yet; an existing
                        ' value is kept.
                        If Info.IsNullOrEmpty(_ausfuehrungsArtArbeitsgang) Then
                            _ausfuehrungsArtArbeitsgang = "E"
                        End If
                        _dimensionsText = agReader.GetString("Bezeichnung1")
                        If Not Info.IsNullOrEmpty(_dimensionsText) Then _dimensionsText &= " "
                        _dimensionsText &= agReader.GetString("Bezeichnung2")
                        If Not Info.IsNullOrEmpty(_dimensionsText) And Not Info.IsNullOrEmpty(agReader("Dimensionstext")) Then _dimensionsText &= vbCrLf
                        _dimensionsText &= agReader.GetString("Dimensionstext")
                        ' Quantity, transport and overlap values are cleared here, and conversion
                        ' factor and times are taken from the work step record.
                        _menge = 0
                        _umrechnungsfaktor = agReader.GetDecimal("Umrechnungsfaktor")
                        ' A stored factor of 0 becomes 1, so the factor is never 0 after this
                        ' call.
                        If Umrechnungsfaktor = 0 Then Umrechnungsfaktor = 1
                        _ruestzeitText = agReader.GetString("Ruestzeittext")
                        _ruestzeit = agReader.GetDecimal("Ruestzeit")
                        _stueckzeitText = agReader.GetString("Stueckzeittext")
                        _stueckzeit = agReader.GetDecimal("Stueckzeit")
                        _ueberlappungMenge = 0
                        _ueberlappungZeitText = String.Empty
                        _ueberlappungZeit = 0
                        _transportzeitText = String.Empty
                        _transportzeit = 0
                        Preis = Decimal.Zero 'da vorberechnete Position auf Documentation-Table
                        _lagermengeneinheit = String.Empty

                        ' DefaultRessourceTyp is read as a number into the enum. NichtDefiniert,
                        ' which is what a NULL in the column turns into, is changed to
                        ' Arbeitsplatz on the next line.
                        Me.RessourceTypAG = agReader.GetInt16("DefaultRessourceTyp")

                        'Bei NULL wird der Wert auf 0 gesetzt
                        If Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert Then Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz

                        Me.RessourceNummerAG = agReader.GetString("defaultRessourcenummer")

                        ' With a default resource number, a child position is added and filled. It
                        ' must be in the collection before SetArbeitsgangPositionDefault, which
                        ' works on item 0; item 0 is this new child when the collection was empty
                        ' before.
                        If RessourceNummerAG <> String.Empty Then
                            neArbeitsgangPosition = New RessourcenArbeitsgangPosition(Mandant)
                            neArbeitsgangPosition.Reset()
                            neArbeitsgangPosition.RessourceTypAG = Me.RessourceTypAG
                            neArbeitsgangPosition.RessourceNummerAG = Me.RessourceNummerAG
                            ArbeitsgangPositionen.Add(neArbeitsgangPosition) 'Zur Bildung der Summe vor Save notwendig
                            ' On success the summary matchcode is taken from item 0. Otherwise the
                            ' child is removed again and RessourceNummerAG cleared, so no child
                            ' without a master record is left behind.
                            If SetArbeitsgangPositionDefault(Me.RessourceTypAG, Me.RessourceNummerAG) Then
                                Me.RessourceMatchcodeAG = ArbeitsgangPositionen(0).RessourceMatchcodeAG
                            Else
                                ArbeitsgangPositionen.Remove(neArbeitsgangPosition)
                                RessourceNummerAG = String.Empty
                            End If
                        End If
                    End If
                End Using
                ' Set after the reader is closed, whether or not a record was found.
                returnValue = True
            End If

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenArbeitsgang)
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Recomputes the summary fields from the children. No children clears them, exactly one copies
    ''' its type, number and matchcode, and two or more clear type and number and set the matchcode
    ''' to "Diverse". Runs on every CollectionChanged event of the collection. Always returns True.
    ''' </summary>
    Public Function SetDefaultRessource() As Boolean
        If ArbeitsgangPositionen.Count = 0 Then
            'Nichts
            Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert
            Me.RessourceNummerAG = String.Empty
            Me.RessourceMatchcodeAG = String.Empty
        ElseIf ArbeitsgangPositionen.Count = 1 Then
            Dim arbeitsgangPosition As RessourcenArbeitsgangPosition
            arbeitsgangPosition = Me.ArbeitsgangPositionen(0)
            Me.RessourceTypAG = arbeitsgangPosition.RessourceTypAG
            Me.RessourceNummerAG = arbeitsgangPosition.RessourceNummerAG
            Me.RessourceMatchcodeAG = arbeitsgangPosition.RessourceMatchcodeAG
        Else
            ' With several children no single type or number can stand for all of them, so only
            ' the "Diverse" marker remains.
            Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert
            Me.RessourceNummerAG = String.Empty
            Me.RessourceMatchcodeAG = "Diverse"
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies each column that the recordset contains into its field and then always sets the
    ''' matching snapshot, so a column missing from the query keeps the field at its previous value,
    ''' which then counts as loaded. Callers therefore reset the position before reading, as
    ''' ArbeitsgangPositionenLesen does for children. Read has no error handling of its own:
    ''' exceptions reach the caller unchanged, and it otherwise always returns True.
    ''' </summary>
    Public Function Read(ByVal positionenReader As IGenericRecordset) As Boolean
        Dim returnValue As Boolean

        Dim textBuilder As Text.StringBuilder

        '07.03.06, Handles
        If positionenReader.Contains("PlatzID") Then _
            _platzHandle = positionenReader.GetInt32("PlatzID")
        ' The snapshot is taken outside the If, so it always equals the field after this step,
        ' whether or not the column was present.
        _platzHandleLoad = _platzHandle
        If positionenReader.Contains("AuspraegungID") Then _
            _auspraegungsHandle = positionenReader.GetInt32("AuspraegungID")
        _auspraegungsHandleLoad = _auspraegungsHandle
        ' True only for a handle above 0 and an available licence option, which is passed as a
        ' numeric constant converted to LicenseOptionsWawi. Both operands are evaluated because
        ' the expression uses And.
        _hatVariantenWawi = _auspraegungsHandle > 0 And LicenseService.LicenseInfo.OptionAvailable(CType(268435456, LicenseOptionsWawi))

        If positionenReader.Contains("Position") Then _
            Me.Position = positionenReader.GetInt16("Position")
        _positionLoad = Me.Position


        If positionenReader.Contains("BelPosID") Then _
            _belegPositionsHandle = positionenReader.GetInt32("BelPosID")

        ' Goes through the RessourceTyp setter so that PositionTyp is updated too, which the later
        ' type checks in this method and in Write rely on.
        If positionenReader.Contains("Ressourcetyp") Then _
            RessourceTyp = positionenReader.GetString("Ressourcetyp")
        _ressourceTypLoad = RessourceTyp

        If positionenReader.Contains("Ressourcenummer") Then _
            _ressourceNummer = positionenReader.GetString("Ressourcenummer")
        _ressourceNummerLoad = _ressourceNummer

        If positionenReader.Contains("Arbeitsgangnummer") Then _
            _arbeitsgangNummer = positionenReader.GetString("Arbeitsgangnummer")
        _arbeitsgangnummerLoad = _arbeitsgangNummer

        If positionenReader.Contains("Planzeittext") Then _
            _planzeitText = positionenReader.GetString("Planzeittext")
        _planzeitTextLoad = _planzeitText

        If positionenReader.Contains("Planzeit") Then _
             _planzeit = positionenReader.GetDecimal("Planzeit")
        _planzeitLoad = _planzeit

        If positionenReader.Contains("Matchcode") Then _
            _matchcode = positionenReader.GetString("Matchcode")
        _matchcodeLoad = _matchcode

        If positionenReader.Contains("Dimensionstext") Then _
            _dimensionsText = positionenReader.GetString("Dimensionstext")
        _dimensionsTextLoad = _dimensionsText

        If positionenReader.Contains("Menge") Then _
            _menge = positionenReader.GetDecimal("Menge")
        _mengeLoad = _menge

        ' The column is read as Int32 and stored in a Short field.
        If positionenReader.Contains("MengeNKS") Then _
            _mengeNks = positionenReader.GetInt32("MengeNKS")
        _mengeNksLoad = _mengeNks

        If positionenReader.Contains("MengeBerechnung") Then _
            _mengeBerechnung = positionenReader.GetString("MengeBerechnung")
        _mengeBerechnungLoad = _mengeBerechnung

        If positionenReader.Contains("MengeDimensionen") Then _
             _mengeDimensionen = positionenReader.GetString("MengeDimensionen")
        _mengeDimensionenLoad = _mengeDimensionen

        If positionenReader.Contains("Umrechnungsfaktor") Then _
            _umrechnungsfaktor = positionenReader.GetDecimal("Umrechnungsfaktor")
        _umrechnungsfaktorLoad = _umrechnungsfaktor

        ' The stored Boolean becomes one of the two answer resource texts. Without the column the
        ' value from Reset stays, which is the "no" text.
        If positionenReader.Contains("IstEinmalmenge") Then
            If positionenReader.GetDBBoolean("IstEinmalmenge") Then
                _istEinmalmenge = My.Resources.AntwortJa
            Else
                _istEinmalmenge = My.Resources.AntwortNein
            End If
        End If
        _istEinmalmengeLoad = _istEinmalmenge

        If positionenReader.Contains("Ruestzeittext") Then _
            _ruestzeitText = positionenReader.GetString("Ruestzeittext")
        _ruestzeitTextLoad = _ruestzeitText

        If positionenReader.Contains("Ruestzeit") Then _
            _ruestzeit = positionenReader.GetDecimal("Ruestzeit")
        _ruestzeitLoad = _ruestzeit

        If positionenReader.Contains("Stueckzeittext") Then _
            _stueckzeitText = positionenReader.GetString("Stueckzeittext")
        _stueckzeitTextLoad = _stueckzeitText

        If positionenReader.Contains("Stueckzeit") Then _
             _stueckzeit = positionenReader.GetDecimal("Stueckzeit")
        _stueckzeitLoad = _stueckzeit

        If positionenReader.Contains("Pufferzeittext") Then _
            _pufferzeitText = positionenReader.GetString("Pufferzeittext")
        _pufferzeitTextLoad = _pufferzeitText

        If positionenReader.Contains("Pufferzeit") Then _
             _pufferzeit = positionenReader.GetDecimal("Pufferzeit")
        _pufferzeitLoad = _pufferzeit

        If positionenReader.Contains("UeberlappungMenge") Then _
            _ueberlappungMenge = positionenReader.GetDecimal("UeberlappungMenge")
        _ueberlappungMengeLoad = _ueberlappungMenge

        If positionenReader.Contains("UeberlappungZeittext") Then _
             _ueberlappungZeitText = positionenReader.GetString("UeberlappungZeittext")
        _ueberlappungZeitTextLoad = _ueberlappungZeitText

        If positionenReader.Contains("UeberlappungZeit") Then _
            _ueberlappungZeit = positionenReader.GetDecimal("UeberlappungZeit")
        _ueberlappungZeitLoad = _ueberlappungZeit

        If positionenReader.Contains("Leistungsgrad") Then _
            Leistungsgrad = positionenReader.GetDecimal("Leistungsgrad")
        _leistungsgradLoad = Leistungsgrad


        If positionenReader.Contains("UeberlappungProzent") Then _
            _ueberlappungProzent = positionenReader.GetDecimal("UeberlappungProzent")
        _ueberlappungProzentLoad = _ueberlappungProzent

        If positionenReader.Contains("UeberlappungTyp") Then _
             _ueberlappungTyp = positionenReader.GetString("UeberlappungTyp")
        _ueberlappungTypLoad = _ueberlappungTyp

        ' Example: UeberlappungTyp "P" with UeberlappungProzent 25 gives Ueberlappung 25; with "M"
        ' and UeberlappungMenge 3 it gives 3. Any other type keeps the previous value, which is 0
        ' after Reset. The snapshot is taken after this derivation.
        Select Case _ueberlappungTyp
            Case "M"
                _ueberlappung = _ueberlappungMenge
            Case "P"
                _ueberlappung = _ueberlappungProzent
        End Select
        _ueberlappungLoad = _ueberlappung

        If positionenReader.Contains("Preis") Then _
            Preis = positionenReader.GetDecimal("Preis")
        _preisLoad = Preis

        If positionenReader.Contains("Lagermengeneinheit") Then _
            _lagermengeneinheit = positionenReader.GetString("Lagermengeneinheit")
        _lagermengeneinheitLoad = _lagermengeneinheit

        If positionenReader.Contains("Transportzeittext") Then _
            _transportzeitText = positionenReader.GetString("Transportzeittext")
        _transportzeitTextLoad = _transportzeitText

        If positionenReader.Contains("Transportzeit") Then _
            _transportzeit = positionenReader.GetDecimal("Transportzeit")
        _transportzeitLoad = _transportzeit

        If positionenReader.Contains("AusfuehrungsArtAG") Then _
             _ausfuehrungsArtArbeitsgang = positionenReader.GetString("AusfuehrungsArtAG")
        _ausfuehrungsArtArbeitsgangLoad = _ausfuehrungsArtArbeitsgang

        If positionenReader.Contains("IstGeloescht") Then _
            _istGeloescht = positionenReader.GetDBBoolean("IstGeloescht")
        _istGeloeschtLoad = _istGeloescht

        If positionenReader.Contains("PositionExtern") Then _
             PositionExtern = positionenReader.GetInt32("PositionExtern")
        _positionExternLoad = PositionExtern

        If positionenReader.Contains("PositionExternPraefix") Then _
              PositionExternPraefix = positionenReader.GetString("PositionExternPraefix")
        _positionExternPraefixLoad = PositionExternPraefix

        If positionenReader.Contains("PositionExternSuffix") Then _
              PositionExternSuffix = positionenReader.GetString("PositionExternSuffix")
        _positionExternSuffixLoad = PositionExternSuffix

        ' Called after PositionExtern, prefix and suffix are loaded, so it works with the stored
        ' values of all three.
        PositionExternAssemble(Mandant, False)

        If positionenReader.Contains("RessourceTypAg") Then _
            RessourceTypAG = positionenReader.GetInt16("RessourceTypAg")
        _ressourceTypAgLoad = RessourceTypAG

        If positionenReader.Contains("RessourceNummerAg") Then _
            RessourceNummerAG = positionenReader.GetString("RessourceNummerAg")
        _ressourceNummerAgLoad = RessourceNummerAG

        If positionenReader.Contains("KapazAnzahlMax") Then _
            AnzahlKapazitaeten = positionenReader.GetInt16("KapazAnzahlMax")
        _anzahlKapazitaetenLoad = AnzahlKapazitaeten

        If positionenReader.Contains("MindestMengeAg") Then _
            ArbeitsgangMindestMenge = positionenReader.GetDecimal("MindestMengeAg")
        _mindestMengeLoad = ArbeitsgangMindestMenge


        If positionenReader.Contains("Materialteileart") Then _
            _materialteileArt = positionenReader.GetString("Materialteileart")
        _materialteileartLoad = _materialteileArt

        If positionenReader.Contains("IstCadFixPos") Then _
            _istCadFixPos = positionenReader.GetDBBoolean("IstCadFixPos")
        _istCadFixPosLoad = _istCadFixPos

        If positionenReader.Contains("PosVariante") Then _
            _positionVariante = positionenReader.GetString("PosVariante")
        _posVarianteLoad = _positionVariante

        If positionenReader.Contains("PositionCad") Then _
            _positionCad = positionenReader.GetString("PositionCad")
        _positionCadLoad = _positionCad

        If positionenReader.Contains("Anzahl") Then _
            _anzahl = positionenReader.GetInt32("Anzahl")
        _anzahlLoad = _anzahl


        If positionenReader.Contains("Dim1") Then _
            _dim1 = positionenReader.GetDecimal("Dim1")
        _dim1Load = _dim1

        If positionenReader.Contains("Dim2") Then _
            _dim2 = positionenReader.GetDecimal("Dim2")
        _dim2Load = _dim2

        If positionenReader.Contains("Dim3") Then _
            _dim3 = positionenReader.GetDecimal("Dim3")
        _dim3Load = _dim3

        If positionenReader.Contains("FormelId") Then _
            _formelHandle = positionenReader.GetString("FormelId")
        _formelHandleLoad = _formelHandle


        If positionenReader.Contains("Fremdfertiger") Then _
            FremdfertigerKonto = positionenReader.GetString("Fremdfertiger")
        _fremdfertigerLoad = FremdfertigerKonto

        If positionenReader.Contains("SollEinzelpreis") Then _
            _sollEinzelpreis = positionenReader.GetDecimal("SollEinzelpreis")
        _sollEinzelpreisLoad = _sollEinzelpreis

        ' For external work the supplier matchcode is looked up in KHKKontokorrent with KtoArt
        ' 'K'. The display name is the resource matchcode, plus the variant text when a variant
        ' handle is set. Both results become snapshots so that they do not count as changes.
        If RessourceTyp = "FF" Then

            ' And evaluates both sides. When the Fremdfertiger column is missing,
            ' FremdfertigerMatchcode is not looked up and keeps its previous value.
            If Not Info.IsNullOrEmpty(FremdfertigerKonto) And positionenReader.Contains("Fremdfertiger") Then
                textBuilder = New Text.StringBuilder(64)
                textBuilder.Append("Mandant = ")
                textBuilder.Append(Mandant.Id)
                textBuilder.Append(" AND KtoArt = 'K' AND Kto = ")
                textBuilder.Append(SqlStrings.ToSqlString(positionenReader.GetString("Fremdfertiger")))

                FremdfertigerMatchcode = ConversionHelper.ToString(Mandant.MainDevice.Lookup.GetValue("Matchcode", "KHKKontokorrent", textBuilder.ToString, String.Empty))
            End If
            FremdfertigerBezeichnung = _matchcode
            If Not Info.IsNullOrEmpty(_auspraegungsHandle) Then
                FremdfertigerBezeichnung = _matchcode & " " & Mandant.WawiMethods.GetArtikelVariantenText(_auspraegungsHandle, 0)
            End If
            _fremdfertigerMatchcodeLoad = FremdfertigerMatchcode
            _fremdfertigerBezeichnungLoad = FremdfertigerBezeichnung

        End If

        ' Children are read by _belegPositionsHandle, which must already be loaded from BelPosID
        ' further up, or they would be selected by the wrong handle.
        If RessourceTyp = "AG" Then
            ArbeitsgangPositionenLesen()
        End If

        ' Every user-defined field whose name appears as a column takes that value; others keep
        ' their current value. Accessing UserProperties here creates the clone if needed, which
        ' requires a Mandant.
        For Each up As UserDefinedField In UserProperties
            If positionenReader.Contains(up.Name) Then
                up.Value = positionenReader.Item(up.Name)
            End If
        Next

        ' Read has no other exit, so it returns True whenever it does not throw.
        returnValue = True

        Return returnValue
    End Function

    ''' <summary>
    ''' Setzt die Default-Arbeitgangposition
    ''' </summary>
    ''' <remarks>Wenn ressourceNummer leer, dann wird der Arbeitsgang-Defautwert verwendet</remarks>
    Friend Function SetArbeitsgangPositionDefault(ByVal ressourceTypArbeitsgang As RessourcenListeTypKapazitaetsstellenArten,
                                                  ByVal ressourceNummerArbeitsgang As String) As Boolean

        ' Fills item 0 of ArbeitsgangPositionen from the master record of the given resource. With
        ' an empty collection the access to item 0 throws, and the Catch turns that into an
        ' OfficeLineException. Type and number on the child are taken from Me, while the lookup
        ' uses the parameters, so callers pass Me.RessourceTypAG and Me.RessourceNummerAG. Returns
        ' False after posting a warning when no record is found, True on success.
        Dim returnValue As Boolean

        Dim sqlString As String = String.Empty
        Dim reader As IGenericReader
        Dim arbeitsgangPosition As RessourcenArbeitsgangPosition
        Dim feld As UserDefinedField

        Try
            'Ab hier muss der Arbeitsgang gesetzt werden.
            arbeitsgangPosition = Me.ArbeitsgangPositionen(0)
            'Allgemeine Daten ----------------------------------------------
            arbeitsgangPosition.BelegPositionsHandle = BelegPositionsHandle
            ' The first child always gets position 1 and this position's BelPosID, regardless of
            ' what it held before.
            arbeitsgangPosition.Position = 1
            arbeitsgangPosition.RessourceTypAG = Me.RessourceTypAG
            arbeitsgangPosition.RessourceNummerAG = Me.RessourceNummerAG


            sqlString = "SELECT * "
            ' Type 2 reads KHKPpsKapGruppen by KapGruppe, type 3 KHKMitarbeiter by Nummer, and
            ' every other value, including NichtDefiniert, KHKPpsArbeitsplaetze by
            ' Arbeitsplatznummer.
            Select Case ressourceTypArbeitsgang
                Case 2
                    sqlString &= " FROM KHKPpsKapGruppen WITH(ReadUncommitted) " _
                                & "WHERE Mandant = " & Mandant.Id _
                                & " AND KapGruppe = " & SqlStrings.ToSqlString(ressourceNummerArbeitsgang)
                Case 3
                    sqlString &= " FROM KHKMitarbeiter WITH(ReadUncommitted) " _
                                & "WHERE Mandant = " & Mandant.Id _
                                & " AND Nummer = " & SqlStrings.ToSqlString(ressourceNummerArbeitsgang)
                Case Else 'Arbeitsplatz
                    sqlString &= " FROM KHKPpsArbeitsplaetze WITH(ReadUncommitted) " _
                               & "WHERE Mandant = " & Mandant.Id _
                               & " AND Arbeitsplatznummer = " & SqlStrings.ToSqlString(ressourceNummerArbeitsgang)
            End Select

            reader = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(sqlString).ExecuteReader

            Try
                ' Each column is checked with Contains because the three tables have different
                ' columns. The matchcode is mirrored into RessourceMatchcodeAG of this position,
                ' and user-defined fields of the child take any column with the same name.
                If reader.Read Then

                    If reader.Contains("Matchcode") Then _
                        arbeitsgangPosition.RessourceMatchcodeAG = reader.GetString("Matchcode")
                    RessourceMatchcodeAG = arbeitsgangPosition.RessourceMatchcodeAG

                    If reader.Contains("Leistungsgrad") Then _
                        arbeitsgangPosition.Leistungsgrad = reader.GetDecimal("Leistungsgrad")


                    If reader.Contains("Wartezeittext") Then _
                       arbeitsgangPosition.WartezeitText = reader.GetString("Wartezeittext")
                    If reader.Contains("Wartezeit") Then _
                       arbeitsgangPosition.Wartezeit = reader.GetDecimal("Wartezeit")

                    'UserField-Properties
                    For Each feld In arbeitsgangPosition.UserProperties
                        If reader.Contains(feld.Name) Then
                            feld.Value = reader.Item(feld.Name)
                        End If
                    Next

                Else
                    ' A missing master record is not an exception: a warning with id 84723 and the
                    ' WarningInvalidDefaultArbeitsplatz text is added to the application state for
                    ' the caller to show.
                    Mandant.ApplicationStateInfo.Add(
                            New ApplicationStateInfoItem(84723,
                                                         My.Resources.WarningInvalidDefaultArbeitsplatz,
                                                         String.Empty,
                                                         2))

                    ' Returning inside Try still runs the Finally below, so the reader is disposed
                    ' on this path too.
                    Return False

                End If

            Finally
                If reader IsNot Nothing Then _
                    reader.Dispose()
            End Try

            returnValue = True

        Catch
            ' Any failure, including an empty collection, is replaced by an OfficeLineException
            ' with FehlerSetzenArbeitsgangPositionStandard.
            Throw New OfficeLineException(My.Resources.FehlerSetzenArbeitsgangPositionStandard)
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Makes the first child match this position's RessourceTypAG and RessourceNummerAG. It reuses
    ''' item 0 or inserts a new one at index 0, queues the old database row of a reused child for
    ''' deletion, resets the child, and loads its resource through the child's SetRessource. Returns
    ''' False, after removing the child, when no resource number is set; otherwise returns the
    ''' result of SetRessource.
    ''' </summary>
    Public Function SetFirstArbeitsgangPosition() As Boolean

        Dim returnValue As Boolean

        Dim arbeitsgangPosition As RessourcenArbeitsgangPosition
        ' A reused child keeps its object identity, but its data is replaced below; only its
        ' stored handle is carried into the deletion list.
        If ArbeitsgangPositionen.Count > 0 Then
            arbeitsgangPosition = ArbeitsgangPositionen.Item(0)
        Else
            arbeitsgangPosition = New RessourcenArbeitsgangPosition(Mandant)
            arbeitsgangPosition.RessourceTypAG = Me.RessourceTypAG
            arbeitsgangPosition.RessourceNummerAG = Me.RessourceNummerAG
            ArbeitsgangPositionen.Insert(0, arbeitsgangPosition)
        End If

        'Handle für Löschen übernehmen und reseten
        If arbeitsgangPosition.BelegArbeitsgangPositionsHandle > 0 Then
            ' Example: an empty list plus handle 17 gives "17"; adding 23 later gives "17;23". The
            ' separator is written only between entries.
            If ArbeitsgangPositionenDeleted <> String.Empty Then _
                ArbeitsgangPositionenDeleted &= ";"
            ArbeitsgangPositionenDeleted &= ConversionHelper.ToString(arbeitsgangPosition.BelegArbeitsgangPositionsHandle)
        End If

        ' Reset clears the child's handle and fields, so when it is saved it is written as a new
        ' row while the old row is deleted through the list.
        arbeitsgangPosition.Reset()
        arbeitsgangPosition.RessourceTypAG = Me.RessourceTypAG
        arbeitsgangPosition.RessourceNummerAG = Me.RessourceNummerAG

        ' Without a resource number the child is removed again. A handle queued above stays
        ' queued, so its old row is still deleted on save.
        If arbeitsgangPosition.RessourceNummerAG = String.Empty Then
            ArbeitsgangPositionen.RemoveAt(0)
            Return False
        End If

        ' The matchcode is copied afterwards so that the summary shows the value the child just
        ' loaded.
        returnValue = arbeitsgangPosition.SetRessource()
        Me.RessourceMatchcodeAG = arbeitsgangPosition.RessourceMatchcodeAG

        Return returnValue

    End Function

    ''' <summary>
    ''' Schreiben der Ressourcenposition
    ''' </summary>
    ''' <remarks>Gemacht als ZugriffCode friend, da Wrtie von ressourceliste aufgerufen werden muss. Also von aussen public. Also intern Write machen, und darin diese Funktion aufrufen.</remarks>
    Friend Function Write() As Boolean
        ' Saves the position and, for type "AG", its children. Returns False without a Mandant,
        ' True without writing when there is nothing to save, and otherwise builds one INSERT or
        ' UPDATE from the fields and user-defined fields. Write does not clear IsNew, the manual
        ' dirty flag or the pending deletions, and it does not refresh any snapshot; callers
        ' handle that after a successful save. Exceptions become an OfficeLineException with
        ' FehlerSchreibenRessourcenPosition.
        Dim returnValue As Boolean

        Dim cmdString As Text.StringBuilder

        Try
            If Mandant Is Nothing Then Return False
            ' And binds tighter than Or: the write is skipped when the type is empty, or when the
            ' type is not "AG" and the resource number is empty. Example: type "MA" without a
            ' number is skipped, type "AG" without a number is still written.
            If ((Info.IsNullOrEmpty(RessourceTyp)) Or (RessourceTyp <> "AG") And Info.IsNullOrEmpty(_ressourceNummer)) Then Return True

            ' The INSERT lists its columns in one builder and its values in a second one, then
            ' joins them; user-defined fields add to both, so the two lists stay the same length.
            If IsNew Then

                cmdString = New Text.StringBuilder(512)
                Dim cmdStringValues As New Text.StringBuilder(128)

                cmdString.Append("INSERT INTO KHKPpsRessourcenPositionen(" _
                & "Mandant, " _
                & "Artikelnummer, " _
                & "Variante, " _
                & "Position, " _
                & "BelPosID, " _
                & "AuspraegungID, " _
                & "AuspraegungIDKopf, " _
                & "PlatzID," _
                & "Ressourcetyp," _
                & "Ressourcenummer," _
                & "Arbeitsgangnummer," _
                & "Matchcode," _
                & "Dimensionstext," _
                & "PosVariante," _
                & "Menge," _
                & "MengeNKS," _
                & "MengeBerechnung," _
                & "MengeDimensionen," _
                & "Umrechnungsfaktor," _
                & "IstEinmalmenge," _
                & "Ruestzeittext," _
                & "Ruestzeit," _
                & "Stueckzeittext," _
                & "Stueckzeit," _
                & "Pufferzeittext," _
                & "Pufferzeit," _
                & "UeberlappungMenge," _
                & "Ueberlappungzeittext," _
                & "Ueberlappungzeit," _
                & "Preis," _
                & "Lagermengeneinheit," _
                & "Transportzeittext," _
                & "Transportzeit," _
                & "AusfuehrungsartAg," _
                & "IstGeloescht," _
                & "PositionExtern," _
                & "PositionExternPraefix," _
                & "PositionExternSuffix," _
                & "PositionExternAnzeige," _
                & "Materialteileart," _
                & "Leistungsgrad," _
                & "UeberlappungTyp," _
                & "UeberlappungProzent," _
                & "IstCadFixPos," _
                & "PositionCAD," _
                & "Anzahl," _
                & "Dim1," _
                & "Dim2," _
                & "Dim3," _
                & "FormelID," _
                & "Fremdfertiger," _
                & "Solleinzelpreis," _
                & "RessourceTypAg," _
                & "RessourceNummerAg," _
                & "KapazAnzahlMax," _
                & "MindestMengeAg")

                ' The values follow exactly the column order above; adding or moving a column
                ' means changing both lists at the same position.
                cmdStringValues.Append("VALUES(")
                cmdStringValues.Append(Mandant.Id)
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_artikelnummer))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_variante))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Me.Position)
                cmdStringValues.Append(",")
                cmdStringValues.Append(_belegPositionsHandle)
                cmdStringValues.Append(",")
                cmdStringValues.Append(_auspraegungsHandle)
                cmdStringValues.Append(",")
                cmdStringValues.Append(Me.AuspraegungKopfHandle)
                cmdStringValues.Append(",")
                cmdStringValues.Append(_platzHandle)
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(RessourceTyp))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_ressourceNummer))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_arbeitsgangNummer))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_matchcode))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_dimensionsText))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_positionVariante))
                cmdStringValues.Append(",")
                ' Str always uses a period as decimal separator and puts a space before
                ' non-negative numbers, so decimals reach SQL the same way regardless of the
                ' current culture.
                cmdStringValues.Append(Str(_menge))
                cmdStringValues.Append(",")
                cmdStringValues.Append(_mengeNks)
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_mengeBerechnung))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_mengeDimensionen))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_umrechnungsfaktor))
                cmdStringValues.Append(",")
                ' The once-quantity text becomes a Boolean through CBool2 and is stored as a
                ' number.
                cmdStringValues.Append(ConversionHelper.ToInt16(CBool2(_istEinmalmenge)))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_ruestzeitText))
                cmdStringValues.Append(",")
                ' The stored time is recomputed from the text with ZeitKonvertierung.TextToTime,
                ' so the text decides the value and the decimal field of the position is not used.
                cmdStringValues.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_ruestzeitText, Mandant, False, False))))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_stueckzeitText))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_stueckzeitText, Mandant, False, False))))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_pufferzeitText))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_pufferzeitText, Mandant, False, False))))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_ueberlappungMenge))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_ueberlappungZeitText))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_ueberlappungZeitText, Mandant, False, False))))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(Preis))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_lagermengeneinheit))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_transportzeitText))
                cmdStringValues.Append(",")
                ' Transportzeit is the only conversion called with True as the last argument; the
                ' other times pass False.
                cmdStringValues.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_transportzeitText, Mandant, False, True))))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_ausfuehrungsArtArbeitsgang))
                cmdStringValues.Append(",")
                cmdStringValues.Append(ConversionHelper.ToInt16(_istGeloescht))
                cmdStringValues.Append(",")
                cmdStringValues.Append(PositionExtern)
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(PositionExternPraefix))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(PositionExternSuffix))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(PositionExternAnzeige))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_materialteileArt))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(Leistungsgrad))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_ueberlappungTyp))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_ueberlappungProzent))
                cmdStringValues.Append(",")
                cmdStringValues.Append(ConversionHelper.ToInt16(_istCadFixPos))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_positionCad))
                cmdStringValues.Append(",")
                cmdStringValues.Append(_anzahl)
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_dim1))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_dim2))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_dim3))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(_formelHandle))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(FremdfertigerKonto))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(_sollEinzelpreis))
                cmdStringValues.Append(",")
                cmdStringValues.Append(ConversionHelper.ToInt16(RessourceTypAG))
                cmdStringValues.Append(",")
                cmdStringValues.Append(SqlStrings.ToSqlString(RessourceNummerAG))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(AnzahlKapazitaeten))
                cmdStringValues.Append(",")
                cmdStringValues.Append(Str(ArbeitsgangMindestMenge))


                ' Each user-defined field adds its name as a column and its value converted by
                ' field type; the type codes select the conversion shown below.
                For Each feld As UserDefinedField In UserProperties

                    cmdString.Append(",")
                    cmdString.Append(feld.Name)

                    ' Snapshot of the values so far. If no branch below appends anything, for
                    ' example for a type code without a case, a NULL is added afterwards so that
                    ' columns and values still line up.
                    Dim leer As String = cmdStringValues.ToString

                    ' Nothing or DBNull is written as NULL for every type.
                    If feld.Value Is Nothing OrElse Convert.IsDBNull(feld.Value) Then
                        cmdStringValues.Append(",NULL")
                    Else
                        ' Types 1 and 3 are written as Int16, type 4 as Int32, type 5 through Str,
                        ' type 8 as an ADO date literal or NULL when it is not a valid date, and
                        ' type 10 as a quoted string. For types 1, 3 and 4 the converted number is
                        ' also written back into the field.
                        Select Case feld.Typ
                            Case 1
                                cmdStringValues.Append(",")
                                cmdStringValues.Append(ConversionHelper.ToInt16(feld.Value))
                                'falls safety asserting notwendig.
                                feld.Value = ConversionHelper.ToInt16(feld.Value)
                            Case 3
                                cmdStringValues.Append(",")
                                cmdStringValues.Append(ConversionHelper.ToInt16(feld.Value))
                                'falls safety asserting notwendig.
                                feld.Value = ConversionHelper.ToInt16(feld.Value)
                            Case 4
                                cmdStringValues.Append(",")
                                cmdStringValues.Append(ConversionHelper.ToInt32(feld.Value))
                                'falls safety asserting notwendig.
                                feld.Value = ConversionHelper.ToInt32(feld.Value)
                            Case 5
                                cmdStringValues.Append(",")
                                cmdStringValues.Append(Str(feld.Value))
                            Case 8 'Daten trotz Trim falsch
                                If DateTimeHelper.IsValidDate(feld.Value) Then
                                    cmdStringValues.Append(",")
                                    cmdStringValues.Append(DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(feld.Value)))
                                Else
                                    cmdStringValues.Append(",NULL")
                                End If
                            Case 10
                                cmdStringValues.Append(",")
                                cmdStringValues.Append(SqlStrings.ToSqlString(feld.Value))
                        End Select
                    End If

                    'Neue Felder setzen
                    If leer = cmdStringValues.ToString Then
                        ' Keeps the value list the same length as the column list when the type
                        ' had no branch.
                        cmdStringValues.Append(",NULL")
                    End If

                Next

                ' Both lists are closed and the value part is appended after the column part,
                ' which gives the full INSERT statement.
                cmdString.Append(")")
                cmdStringValues.Append(")")
                cmdString.Append(cmdStringValues.ToString)
            Else
                ' The UPDATE sets every field except the key columns used in the WHERE clause
                ' below, so article number, variant, BelPosID and AuspraegungIDKopf of an existing
                ' row never change.
                cmdString = New Text.StringBuilder(512)

                cmdString.Append("UPDATE KHKPpsRessourcenPositionen SET Position = ")
                cmdString.Append(Me.Position)
                cmdString.Append(",AuspraegungID = ")
                cmdString.Append(_auspraegungsHandle)
                cmdString.Append(",PlatzID = ")
                cmdString.Append(_platzHandle)
                cmdString.Append(",Ressourcetyp = ")
                cmdString.Append(SqlStrings.ToSqlString(RessourceTyp))
                cmdString.Append(",Ressourcenummer = ")
                cmdString.Append(SqlStrings.ToSqlString(_ressourceNummer))
                cmdString.Append(",Arbeitsgangnummer = ")
                cmdString.Append(SqlStrings.ToSqlString(_arbeitsgangNummer))
                cmdString.Append(",Matchcode = ")
                cmdString.Append(SqlStrings.ToSqlString(_matchcode))
                cmdString.Append(",Dimensionstext = ")
                cmdString.Append(SqlStrings.ToSqlString(_dimensionsText))
                cmdString.Append(",PosVariante = ")
                cmdString.Append(SqlStrings.ToSqlString(_positionVariante))
                cmdString.Append(",Menge = ")
                cmdString.Append(Str(_menge))
                cmdString.Append(",MengeNKS = ")
                cmdString.Append(_mengeNks)
                cmdString.Append(",MengeBerechnung = ")
                cmdString.Append(SqlStrings.ToSqlString(_mengeBerechnung))
                cmdString.Append(",MengeDimensionen = ")
                cmdString.Append(SqlStrings.ToSqlString(_mengeDimensionen))
                cmdString.Append(",Umrechnungsfaktor = ")
                cmdString.Append(Str(_umrechnungsfaktor))
                cmdString.Append(",IstEinmalmenge = ")
                cmdString.Append(ConversionHelper.ToInt16(CBool2(_istEinmalmenge)))
                cmdString.Append(",Ruestzeittext = ")
                cmdString.Append(SqlStrings.ToSqlString(_ruestzeitText))
                cmdString.Append(",Ruestzeit = ")
                cmdString.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_ruestzeitText, Mandant, False, False))))
                cmdString.Append(",Stueckzeittext = ")
                cmdString.Append(SqlStrings.ToSqlString(_stueckzeitText))
                cmdString.Append(",Stueckzeit = ")
                cmdString.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_stueckzeitText, Mandant, False, False))))
                cmdString.Append(",Pufferzeittext = ")
                cmdString.Append(SqlStrings.ToSqlString(_pufferzeitText))
                cmdString.Append(",Pufferzeit = ")
                cmdString.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_pufferzeitText, Mandant, False, False))))
                cmdString.Append(",UeberlappungMenge = ")
                cmdString.Append(Str(_ueberlappungMenge))
                cmdString.Append(",Ueberlappungzeittext = ")
                cmdString.Append(SqlStrings.ToSqlString(_ueberlappungZeitText))
                cmdString.Append(",Ueberlappungzeit = ")
                cmdString.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_ueberlappungZeitText, Mandant, False, False))))
                cmdString.Append(",Preis = ")
                cmdString.Append(Str(Preis))
                cmdString.Append(",Lagermengeneinheit = ")
                cmdString.Append(SqlStrings.ToSqlString(_lagermengeneinheit))
                cmdString.Append(",Transportzeittext = ")
                cmdString.Append(SqlStrings.ToSqlString(_transportzeitText))
                cmdString.Append(",Transportzeit = ")
                cmdString.Append(Str(ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_transportzeitText, Mandant, False, True))))
                cmdString.Append(",AusfuehrungsartAg = ")
                cmdString.Append(SqlStrings.ToSqlString(_ausfuehrungsArtArbeitsgang))
                cmdString.Append(",IstGeloescht = ")
                cmdString.Append(ConversionHelper.ToInt16(_istGeloescht))
                cmdString.Append(",PositionExtern = ")
                cmdString.Append(PositionExtern)
                cmdString.Append(",PositionExternPraefix = ")
                cmdString.Append(SqlStrings.ToSqlString(PositionExternPraefix))
                cmdString.Append(",PositionExternSuffix = ")
                cmdString.Append(SqlStrings.ToSqlString(PositionExternSuffix))
                cmdString.Append(",PositionExternAnzeige = ")
                cmdString.Append(SqlStrings.ToSqlString(PositionExternAnzeige))
                cmdString.Append(",Materialteileart = ")
                cmdString.Append(SqlStrings.ToSqlString(_materialteileArt))
                cmdString.Append(",Leistungsgrad = ")
                cmdString.Append(Str(Leistungsgrad))
                cmdString.Append(",UeberlappungTyp = ")
                cmdString.Append(SqlStrings.ToSqlString(_ueberlappungTyp))
                cmdString.Append(",UeberlappungProzent = ")
                cmdString.Append(Str(_ueberlappungProzent))
                cmdString.Append(",IstCadFixPos = ")
                cmdString.Append(ConversionHelper.ToInt16(_istCadFixPos))
                cmdString.Append(",PositionCAD = ")
                cmdString.Append(SqlStrings.ToSqlString(_positionCad))
                cmdString.Append(",Anzahl = ")
                cmdString.Append(_anzahl)
                cmdString.Append(",Dim1 = ")
                cmdString.Append(Str(_dim1))
                cmdString.Append(",Dim2 = ")
                cmdString.Append(Str(_dim2))
                cmdString.Append(",Dim3 = ")
                cmdString.Append(Str(_dim3))
                cmdString.Append(",FormelID = ")
                cmdString.Append(SqlStrings.ToSqlString(_formelHandle))
                cmdString.Append(",Fremdfertiger = ")
                cmdString.Append(SqlStrings.ToSqlString(FremdfertigerKonto))
                cmdString.Append(",Solleinzelpreis = ")
                cmdString.Append(Str(_sollEinzelpreis))
                cmdString.Append(",RessourceTypAg = ")
                ' CShort turns the enum into its number, the same value the INSERT writes through
                ' ConversionHelper.ToInt16.
                cmdString.Append(CShort(RessourceTypAG))
                cmdString.Append(",RessourceNummerAg = ")
                cmdString.Append(SqlStrings.ToSqlString(RessourceNummerAG))
                cmdString.Append(",KapazAnzahlMax = ")
                cmdString.Append(Str(AnzahlKapazitaeten))
                cmdString.Append(",MindestMengeAg = ")
                cmdString.Append(Str(ArbeitsgangMindestMenge))

                'UserField-Properties
                For Each feld As UserDefinedField In UserProperties

                    ' Each user-defined field becomes "name=value". The snapshot taken after the
                    ' "=" lets the check below add NULL when no branch wrote a value, which keeps
                    ' the statement valid.
                    cmdString.Append(",")
                    cmdString.Append(feld.Name)
                    cmdString.Append("=")

                    Dim leer As String = cmdString.ToString

                    If feld.Value Is Nothing OrElse Convert.IsDBNull(feld.Value) Then
                        cmdString.Append("NULL")
                    Else
                        Select Case feld.Typ
                            Case 1
                                ' In the UPDATE, type 1 is normalised to 0 or -1, for example a
                                ' value of 1 is stored as -1; the INSERT writes the Int16 value as
                                ' it is.
                                If ConversionHelper.ToInt16(feld.Value) = 0 Then
                                    cmdString.Append("0")
                                Else
                                    cmdString.Append("-1")
                                End If
                            Case 3
                                cmdString.Append(ConversionHelper.ToInt16(feld.Value))
                            Case 4
                                cmdString.Append(Str(feld.Value))
                            Case 5
                                cmdString.Append(Str(feld.Value))
                            Case 8 'Daten trotz Trim falsch
                                If DateTimeHelper.IsValidDate(feld.Value) Then
                                    cmdString.Append(DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(feld.Value)))
                                Else
                                    cmdString.Append("NULL")
                                End If
                            Case 10
                                cmdString.Append(SqlStrings.ToSqlString(feld.Value))
                        End Select
                    End If

                    ' Without this, an unknown type would leave "name=" with no value and break
                    ' the statement.
                    If leer = cmdString.ToString Then
                        cmdString.Append("NULL")
                    End If

                Next

                ' The row is found through Mandant, Artikelnummer, Variante, BelPosId and
                ' AuspraegungIDKopf; if none matches, the UPDATE changes nothing and no error is
                ' raised.
                cmdString.Append(" WHERE Mandant = ")
                cmdString.Append(Mandant.Id)
                cmdString.Append(" AND Artikelnummer = ")
                cmdString.Append(SqlStrings.ToSqlString(_artikelnummer))
                cmdString.Append(" AND Variante = ")
                cmdString.Append(SqlStrings.ToSqlString(_variante))
                cmdString.Append(" AND BelPosId = ")
                cmdString.Append(_belegPositionsHandle)
                cmdString.Append(" AND AuspraegungIDKopf = ")
                cmdString.Append(AuspraegungKopfHandle)

            End If

            ' The enhanced timeout is switched on before this one statement is run.
            Dim command As IGenericCommand = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand(cmdString.ToString)
            command.UseEnhancedTimeout = True
            command.ExecuteNonQuery()

            'ArbeitsgangPositionen schreiben
            If RessourceTyp = "AG" Then
                ' Children are saved only after the parent row is written. A failed child save
                ' makes Write return False, although the parent row has already been written by
                ' then.
                If (Not SaveRessourcenArbeitsgangPositionen()) Then
                    Return False
                End If
            End If
            ' Reached only when the statement ran and, for "AG", the children were saved as well.
            returnValue = True

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSchreibenRessourcenPosition)
        End Try

        Return returnValue
    End Function

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Runs whenever the collection currently held in the WithEvents field reports a change, so the
    ''' summary fields always reflect the current children.
    ''' </summary>
    Private Sub CollectionChanged() Handles _arbeitsgangPositionen.CollectionChanged
        SetDefaultRessource()
    End Sub


    ''' <summary>
    ''' Replaces the children with the rows of KHKPpsRessourcenAGPositionen for this BelPosID, in
    ''' Position order. Previous children are dropped without being queued for deletion. Failures
    ''' become an OfficeLineException with FehlerArbeitsgangPositionLesen; otherwise it returns
    ''' True.
    ''' </summary>
    Private Function ArbeitsgangPositionenLesen() As Boolean
        Dim returnValue As Boolean

        Dim sqlString As String = String.Empty
        Dim arbeitsgangPositionenReader As IGenericRecordset
        Dim arbeitsgangPosition As RessourcenArbeitsgangPosition

        Try
            returnValue = False

            ' Assigning the WithEvents field binds the handler to the new collection, so every Add
            ' below recomputes the summary fields.
            _arbeitsgangPositionen = New RessourcenArbeitsgangPositionCollection

            sqlString = "SELECT * " _
                      & "FROM KHKPpsRessourcenAGPositionen With(ReadUncommitted) " _
                      & "WHERE Mandant=" & Mandant.Id _
                      & " AND BelPosID=" & _belegPositionsHandle _
                      & " ORDER BY Position"
            ' The recordset is opened with True as second argument and walked until EOF; the
            ' Finally below disposes it even when reading a child fails.
            arbeitsgangPositionenReader = Mandant.MainDevice.GenericConnection.OpenRecordset(sqlString, True)

            Try
                Do While Not arbeitsgangPositionenReader.EOF

                    arbeitsgangPosition = New RessourcenArbeitsgangPosition(Mandant)
                    ' Each child is reset before reading so that columns missing from the query
                    ' leave defaults rather than values from elsewhere, as the parent's Read
                    ' requires.
                    arbeitsgangPosition.Reset()
                    arbeitsgangPosition.Read(arbeitsgangPositionenReader)
                    _arbeitsgangPositionen.Add(arbeitsgangPosition)

                    arbeitsgangPositionenReader.MoveNext()
                Loop
            Finally
                If arbeitsgangPositionenReader IsNot Nothing Then _
                    arbeitsgangPositionenReader.Dispose()
            End Try

            returnValue = True

        Catch
            Throw New OfficeLineException(My.Resources.FehlerArbeitsgangPositionLesen)
        End Try

        Return returnValue
    End Function


    ''' <summary>
    ''' Loads an article variant for "MA" and "VS" resources. Without the Varianten licence option
    ''' the ByRef handle is forced to 0 and the caller sees that change. The join only finds rows
    ''' whose variant has exactly this AuspraegungID, so a handle of 0 matches only a variant row
    ''' stored with 0. When nothing is found the position stays as it was, but the formula lookup
    ''' still runs and the function still returns True.
    ''' </summary>
    Private Function SetRessourceMaterial(ByVal ressourceNummer As String, ByRef auspraegungsHandle As Integer) As Boolean
        Dim returnValue As Boolean

        Dim variantenText As String = String.Empty
        Dim textBuilder As Text.StringBuilder

        textBuilder = New Text.StringBuilder(128)

        Try

            If Not LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsWawi.Varianten) Then
                auspraegungsHandle = 0
            End If

            ' The article and its variants are joined on article number and mandant, and the
            ' variant row is chosen by the handle appended below.
            textBuilder.Append("SELECT * FROM KHKArtikel AS Art WITH(ReadUncommitted)" _
                               & " INNER JOIN KHKArtikelVarianten AS Var WITH(ReadUncommitted)" _
                               & " ON Art.Artikelnummer = Var.Artikelnummer AND Art.Mandant = Var.Mandant")
            textBuilder.Append(" WHERE Art.Artikelnummer = ")
            textBuilder.Append(SqlStrings.ToSqlString(ressourceNummer))
            textBuilder.Append(" AND Art.Mandant = ")
            textBuilder.Append(Mandant.Id)
            textBuilder.Append(" AND Var.AuspraegungID = ")
            textBuilder.Append(auspraegungsHandle)

            Using materialReader As IGenericRecordset = Mandant.MainDevice.GenericConnection.OpenRecordset(textBuilder.ToString, True)

                ' Only when a row exists are user-defined values, variant data, texts and quantity
                ' replaced; times, overlaps and Preis are cleared.
                If Not materialReader.EOF Then

                    'UserProperty-Collection mit Feldern versorgen
                    SetUserProperties("Artikel", materialReader)

                    ' The variant text is kept only with the Varianten licence option; without it
                    ' both the flag and the text are cleared, whatever the row holds.
                    _varianteWawi = materialReader.GetString("Variante")
                    _hatVariantenWawi = (_varianteWawi <> String.Empty)
                    If Not LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsWawi.Varianten) Then
                        _hatVariantenWawi = False
                        _varianteWawi = String.Empty
                    End If
                    ' The found handle goes into the field, not back into the ByRef parameter.
                    _auspraegungsHandle = materialReader.GetInt32("AuspraegungID")
                    _platzHandle = materialReader.GetInt32("PlatzID")
                    _matchcode = materialReader.GetString("Matchcode")
                    ' The three texts are joined with line breaks by CreateDimenstionsText, and a
                    ' variant text is appended below when a handle is set.
                    _dimensionsText = CreateDimenstionsText(materialReader.GetString("Bezeichnung1"),
                                                            materialReader.GetString("Bezeichnung2"),
                                                            materialReader.GetString("Dimensionstext"))

                    _ruestzeitText = String.Empty
                    _planzeitText = String.Empty
                    _planzeit = 0
                    _ruestzeit = 0
                    _stueckzeitText = ""
                    _stueckzeit = 0
                    _pufferzeitText = String.Empty
                    _pufferzeit = 0
                    _transportzeitText = String.Empty
                    _transportzeit = 0
                    _ueberlappungMenge = 0
                    _ueberlappungZeitText = String.Empty
                    _ueberlappungZeit = 0
                    Preis = Decimal.Zero 'da vorberechnete Position auf Documentation-Table
                    _lagermengeneinheit = materialReader.GetString("Lagermengeneinheit")

                    ' Example: dimension text "Stahlrohr" and variant text "rot" give "Stahlrohr",
                    ' a line break, then "rot". With an empty dimension text the variant text
                    ' stands alone, without a leading line break.
                    If _auspraegungsHandle > 0 Then
                        variantenText = Mandant.WawiMethods.GetArtikelVariantenText(_auspraegungsHandle, 2)

                        If _dimensionsText = String.Empty Then
                            _dimensionsText = variantenText
                        Else
                            _dimensionsText &= (vbCrLf & variantenText)
                        End If
                    End If

                    ' A factor already set is kept; only a value that Info.IsNullOrEmpty treats as
                    ' empty becomes 1.
                    If Info.IsNullOrEmpty(_umrechnungsfaktor) Then _
                        _umrechnungsfaktor = 1
                    ' Articles start with a quantity of 1, while tools and work steps are set to
                    ' 0.
                    _menge = 1
                    _mengeNks = materialReader.GetInt16("DezimalstellenLager")
                    ' MengenberechnungVK of the article selects a group in KHKGruppen of type
                    ' 40002, whose Bezeichnung becomes the text; without a match the lookup yields
                    ' an empty string.
                    _mengeBerechnung = ConversionHelper.ToString(Mandant.MainDevice.Lookup.GetValue("Bezeichnung", "KHKGruppen", "Typ=40002 AND Gruppe = " & SqlStrings.ToSqlString(materialReader("MengenberechnungVK")), String.Empty))
                    _mengeDimensionen = String.Empty

                End If
            End Using

            ' The formula is looked up with the handle parameter, not with the handle found above,
            ' and an empty string is used when no variant row matches.
            textBuilder = New Text.StringBuilder(64)
            textBuilder.Append("Mandant = ")
            textBuilder.Append(Mandant.Id)
            textBuilder.Append(" AND Artikelnummer = ")
            textBuilder.Append(SqlStrings.ToSqlString(ressourceNummer))
            textBuilder.Append(" AND AuspraegungId = ")
            textBuilder.Append(auspraegungsHandle)
            _formelHandle = ConversionHelper.ToString(Mandant.MainDevice.Lookup.GetValue("FormelId", "KHKArtikelVarianten", textBuilder.ToString, String.Empty))

            ' Returns True whether or not the article was found; only an exception changes the
            ' outcome, and it is replaced by FehlerSetzenRessourceMaterial.
            returnValue = True

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenRessourceMaterial)
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Joins the parts with line breaks and skips empty second or third parts, for example "A", ""
    ''' and "C" give "A", a line break, then "C". The first part is always used, so "", "B" and ""
    ''' gives a leading line break before "B".
    ''' </summary>
    Private Shared Function CreateDimenstionsText(bezeichnung1 As String, bezeichnung2 As String, dimensionstext As String) As String
        Dim gesamtText As String = String.Empty
        gesamtText = bezeichnung1
        If bezeichnung2 <> String.Empty Then
            gesamtText &= (vbCrLf & bezeichnung2)
        End If
        If dimensionstext <> String.Empty Then
            gesamtText &= (vbCrLf & dimensionstext)
        End If
        Return gesamtText
    End Function

    ''' <summary>
    ''' Loads a work step as resource. Matchcode, dimension text, quantity, conversion factor, Preis
    ''' and overlap are always replaced, but each time pair is only filled when its text is still
    ''' empty. The default work-step resource is taken from the record only while RessourceTypAG and
    ''' RessourceNummerAG are both unset. When the record is missing nothing changes. Exceptions
    ''' become an OfficeLineException with FehlerSetzenRessourceArbeitsgang.
    ''' </summary>
    Private Sub SetRessourceArbeitsgang(ByVal ressourceNummer As String)

        Dim textBuilder As New Text.StringBuilder(128)
        Dim defaultRessourceGesetzt As Boolean

        Try

            textBuilder.Append("SELECT * FROM ELBELORPpsArbeitsgaenge WITH(ReadUncommitted)" _
                               & " WHERE Mandant = ")
            textBuilder.Append(Mandant.Id)
            textBuilder.Append(" AND Arbeitsgangnummer = ")
            textBuilder.Append(SqlStrings.ToSqlString(ressourceNummer))

            Using ressourceReader As IGenericRecordset = Mandant.MainDevice.GenericConnection.OpenRecordset(textBuilder.ToString, True)

                If Not ressourceReader.EOF Then

                    'UserProperty-Collection mit Feldern versorgen
                    SetUserProperties("Arbeitsgang", ressourceReader)

                    ' Unlike SetArbeitsgang, the dimension text here is only the Dimensionstext
                    ' column, without Bezeichnung1 or Bezeichnung2.
                    _matchcode = ressourceReader.GetString("Matchcode")
                    _dimensionsText = ressourceReader.GetString("Dimensionstext")
                    'Hinweis:   Ich beillige, dass jede Arbeitsgnagposition default gesetzt wird, auch wenn alle Arbeitsgangpositionen-Felder leer und 0 sind.
                    'Frage:     Wann habe ich ein AG am Anfang NICHT gesetzt, weil in der Arbeitsgangposition bereits Daten ungleich null und leer vorhanden sind?
                    If Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert And Me.RessourceNummerAG = String.Empty Then

                        'Arbeitsgangposition default setzen
                        defaultRessourceGesetzt = True
                        ' A NichtDefiniert default type leaves the number empty, so the child
                        ' creation below is skipped.
                        Me.RessourceTypAG = ressourceReader.GetInt16("DefaultRessourceTyp")
                        If Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.NichtDefiniert Then
                            Me.RessourceNummerAG = String.Empty
                        Else
                            Me.RessourceNummerAG = ressourceReader.GetString("DefaultRessourceNummer")
                        End If

                    End If
                    _menge = 0
                    _istEinmalmenge = My.Resources.AntwortNein
                    Preis = Decimal.Zero
                    _lagermengeneinheit = String.Empty
                    _transportzeitText = String.Empty
                    _transportzeit = 0
                    _umrechnungsfaktor = ressourceReader.GetDecimal("Umrechnungsfaktor")
                    ' A stored factor of 0 becomes 1, so the factor never stays 0.
                    If Umrechnungsfaktor = 0 Then Umrechnungsfaktor = 1

                    _ueberlappungMenge = 0
                    _ueberlappungZeit = 0
                    _ueberlappungZeitText = String.Empty

                    ' Each time is taken from the work step only when its text is still empty, so
                    ' times the user entered stay. Example: RuestzeitText "0:30" already set
                    ' leaves Ruestzeit untouched, while an empty StueckzeitText takes both
                    ' Stueckzeittext and Stueckzeit from the record.
                    If PlanzeitText = String.Empty Then
                        PlanzeitText = ressourceReader.GetString("Planzeittext")
                        Planzeit = ressourceReader.GetDecimal("Planzeit")
                    End If

                    If RuestzeitText = String.Empty Then
                        RuestzeitText = ressourceReader.GetString("Ruestzeittext")
                        Ruestzeit = ressourceReader.GetDecimal("Ruestzeit")
                    End If

                    If StueckzeitText = String.Empty Then
                        StueckzeitText = ressourceReader.GetString("Stueckzeittext")
                        Stueckzeit = ressourceReader.GetDecimal("Stueckzeit")
                    End If

                    If PufferzeitText = String.Empty Then
                        PufferzeitText = ressourceReader.GetString("Pufferzeittext")
                        Pufferzeit = ressourceReader.GetDecimal("Pufferzeit")
                    End If

                    ' A child is only created when the default was taken in this call, so an
                    ' existing child and resource are never replaced. As in SetArbeitsgang, the
                    ' child is added before SetArbeitsgangPositionDefault, which works on item 0,
                    ' and it is removed again when no master record is found.
                    If RessourceNummerAG <> String.Empty And defaultRessourceGesetzt Then
                        Dim neArbeitsgangPosition As New RessourcenArbeitsgangPosition(Mandant)
                        neArbeitsgangPosition.Reset()
                        neArbeitsgangPosition.RessourceTypAG = Me.RessourceTypAG
                        neArbeitsgangPosition.RessourceNummerAG = Me.RessourceNummerAG
                        ArbeitsgangPositionen.Add(neArbeitsgangPosition)

                        If SetArbeitsgangPositionDefault(Me.RessourceTypAG, Me.RessourceNummerAG) Then
                            Me.RessourceMatchcodeAG = ArbeitsgangPositionen(0).RessourceMatchcodeAG
                        Else
                            ArbeitsgangPositionen.Remove(neArbeitsgangPosition)
                            RessourceNummerAG = String.Empty
                        End If
                    End If

                End If
            End Using

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenRessourceArbeitsgang)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a tool as resource. Matchcode and dimension text come from the record, and all
    ''' quantities, times, overlaps and Preis are reset; the factor becomes 1. When the tool is not
    ''' found the position stays unchanged. Returns True unless an exception occurs, which becomes
    ''' an OfficeLineException with FehlerSetzenRessourceWerkzeug.
    ''' </summary>
    Private Function SetRessourceWerkzeug(ByVal ressourceNummer As String) As Boolean
        Dim returnValue As Boolean
        Dim textBuilder As New Text.StringBuilder(128)

        Try
            textBuilder.Append("SELECT * FROM KHKPpsWerkzeuge WITH(ReadUncommitted)" _
                               & " WHERE Mandant = ")
            textBuilder.Append(Mandant.Id)
            textBuilder.Append(" AND Werkzeugnummer = ")
            textBuilder.Append(SqlStrings.ToSqlString(ressourceNummer))

            Using ressourceReader As IGenericRecordset = Mandant.MainDevice.GenericConnection.OpenRecordset(textBuilder.ToString, True)

                If Not ressourceReader.EOF Then

                    'UserProperty-Collection mit Feldern versorgen
                    SetUserProperties("Werkzeug", ressourceReader)

                    _matchcode = ressourceReader.GetString("Matchcode")
                    ' Bezeichnung1 and Bezeichnung2 are joined with a space, which is added only
                    ' when the first part is not empty.
                    _dimensionsText = ressourceReader.GetString("Bezeichnung1")
                    If Not Info.IsNullOrEmpty(_dimensionsText) Then _dimensionsText &= " "
                    _dimensionsText &= ressourceReader.GetString("Bezeichnung2")
                    _menge = 0
                    _umrechnungsfaktor = 1
                    _istEinmalmenge = My.Resources.AntwortNein
                    _ruestzeitText = String.Empty
                    _planzeitText = String.Empty
                    _planzeit = 0
                    _ruestzeit = 0
                    _stueckzeitText = String.Empty
                    _stueckzeit = 0
                    _pufferzeitText = String.Empty
                    _pufferzeit = 0
                    _transportzeitText = String.Empty
                    _transportzeit = 0
                    _ueberlappungMenge = 0
                    _ueberlappungZeitText = String.Empty
                    _ueberlappungZeit = 0
                    Preis = Decimal.Zero 'da vorberechnete Position auf Documentation-Table
                    _lagermengeneinheit = String.Empty

                End If

            End Using

            returnValue = True

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenRessourceWerkzeug)
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Copies user-defined values from a master record. The field definitions registered under
    ''' ressourceName ("Artikel", "Arbeitsgang" or "Werkzeug") decide which names are considered,
    ''' and a value is copied only when the position has a user-defined field of the same name and
    ''' the record has that column.
    ''' </summary>
    Private Sub SetUserProperties(ByVal ressourceName As String, ByVal userPropertiesReader As IGenericRecordset)

        Dim userPropertiesTyp As UserDefinedFieldCollection = Mandant.UserDefinedFieldManager.GetUserDefinedFields(ressourceName)
        For Each userField In userPropertiesTyp
            ' And evaluates both Contains calls; both must be True, so fields defined only on the
            ' master data and never on the position are skipped.
            If UserProperties.Contains(userField.Name) And userPropertiesReader.Contains(userField.Name) Then
                Dim userPropertyPos As UserDefinedField = UserProperties.Item(userField.Name)
                userPropertyPos.Value = userPropertiesReader.Item(userPropertyPos.Name)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the children and then deletes the queued rows. Children without a resource number are
    ''' skipped entirely, neither written nor deleted. If a child's Write returns False the loop
    ''' stops, the deletions are skipped and the function returns False. The deletion list is not
    ''' cleared afterwards.
    ''' </summary>
    Private Function SaveRessourcenArbeitsgangPositionen() As Boolean
        Dim returnValue As Boolean

        Dim arbeitsgangPosition As RessourcenArbeitsgangPosition
        Dim arbeitsgangPositionCounter As Int16
        Dim arbeitsgangPositionHandle As Int32

        Dim textBuilder As Text.StringBuilder

        Try

            For arbeitsgangPositionCounter = 0 To ArbeitsgangPositionen.Count - 1

                arbeitsgangPosition = ArbeitsgangPositionen(arbeitsgangPositionCounter)

                'Nur gültige Positionen, d. h. wenn Ressource ausgewählt ist
                If Not Info.IsNullOrEmpty(arbeitsgangPosition.RessourceNummerAG) Then

                    ' A child that is not marked new but has no row with its BelAgPosID in the
                    ' database is switched to new, so it is inserted instead of updated.
                    If arbeitsgangPosition.IsNew = False Then
                        ' Die Position ist geändert
                        arbeitsgangPosition.IsNew = Not Mandant.MainDevice.Lookup.RowExists("BelAGPosID", "KHKPpsRessourcenAGPositionen", "Mandant = " & Mandant.Id & " AND BelAgPosID = " & arbeitsgangPosition.BelegArbeitsgangPositionsHandle)
                    End If

                    'Position mit index+1
                    arbeitsgangPosition.Position = arbeitsgangPositionCounter + 1

                    ' Each valid child gets its index plus one as Position, so skipped children
                    ' leave gaps, for example valid children at indexes 0 and 2 get positions 1
                    ' and 3. It also gets the parent's BelPosID before it is written.
                    arbeitsgangPosition.BelegPositionsHandle = _belegPositionsHandle
                    ' Only new or changed children are written; unchanged ones still get their new
                    ' Position and BelPosID in memory.
                    If arbeitsgangPosition.IsNew Or arbeitsgangPosition.IsDirty Then

                        ' Exit Try jumps past the deletions and the returnValue = True line, so
                        ' the function returns False.
                        If Not arbeitsgangPosition.Write Then
                            Exit Try
                        End If

                    End If
                End If
            Next


            'Arbeitsgangpositionen deren BelPosHandle in ArbeitgangPositionenDeleted aufgeführt sind löschen
            If _arbeitsgangPositionenDeleted <> String.Empty Then

                'Anzahl erzeugen
                For arbeitsgangPositionCounter = 1 To Expression.Count(_arbeitsgangPositionenDeleted)

                    'Position ermitteln
                    arbeitsgangPositionHandle = ConversionHelper.ToInt32(Expression.Parse(_arbeitsgangPositionenDeleted, arbeitsgangPositionCounter, String.Empty))

                    ' Each entry is read by a 1-based index from 1 to Expression.Count of the list
                    ' and converted to a handle; one DELETE per handle removes the child row for
                    ' this mandant.
                    textBuilder = New Text.StringBuilder(64)

                    textBuilder.Append("DELETE FROM KHKPpsRessourcenAgPositionen" _
                                       & " WHERE Mandant = ")
                    textBuilder.Append(Mandant.Id)
                    textBuilder.Append(" AND BelAgPosID = ")
                    textBuilder.Append(arbeitsgangPositionHandle)

                    ' The DELETE runs straight on the connection, without the enhanced timeout
                    ' used for the parent statement.
                    Mandant.MainDevice.GenericConnection.ExecuteNonQuery(textBuilder.ToString)

                Next
            End If

            ' Reached only when every written child succeeded and all queued deletions ran.
            returnValue = True

        Catch
            Throw New OfficeLineException(My.Resources.FehlerSpeichernRessourceArbeitsgang)
        End Try

        Return returnValue
    End Function

#End Region

End Class
