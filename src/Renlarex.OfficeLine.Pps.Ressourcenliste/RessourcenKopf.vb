' Loads, edits, saves and deletes the header of a production resource list for one article,
' identified by client (Mandant), article number, variant and characteristic handle
' (AuspraegungID), together with its ordered positions and user-defined fields. Init resets the
' object, checks the production license, picks the next variant when none is given and calls Find.
' Find reads the header row or, when none exists, raises RessourcenlisteNew and fills the header
' from the article master instead. Save assigns handles to positions and then writes header and
' positions inside one transaction on the client's second connection, rolling back when either
' step reports failure. SpracheChange overwrites header and position texts with the article texts
' stored for the current language. Errors are mostly collected in Errors rather than thrown.
Option Explicit On

Imports System.Text
Imports Renlarex.Core.Tools
Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Wawi.Tools

''' <summary>
''' One instance holds one resource list at a time. The key is Mandant, Artikelnummer, Variante and
''' AuspraegungsHandle. Every query, update and delete in this class filters on these four values,
''' so they must stay consistent between loading and saving.
''' </summary>
Public Class RessourcenKopf

#Region "Fields"

    'Kopfdaten
    Private _artikelnummer As String = String.Empty
    Private _variante As String = String.Empty
    Private _dimensionsText As String = String.Empty
    Private _bezeichnung1 As String = String.Empty
    Private _bezeichnung2 As String = String.Empty
    Private _matchcode As String = String.Empty
    Private _memo As String = String.Empty
    Private _zeichnungsNummer As String = String.Empty
    Private _vonMenge As Decimal
    Private _bisMenge As Decimal
    ''' <summary>
    ''' These are typed Object so they can hold DBNull.Value, which Reset assigns, as well as a
    ''' date. SaveRessourcenKopf writes NULL when Info.IsNullOrEmpty reports the value empty.
    ''' </summary>
    Private _vonDatum As Object
    Private _bisDatum As Object
    Private _istFremdfertigung As Boolean
    Private _istDefault As Boolean
    Private _menge As Decimal
    Private _verkaufsPreis As Decimal
    Private _errorHandle As Boolean
    ''' <summary>
    ''' This field is written as a 16-bit integer column. Together with the conversion factor below,
    ''' it is only stored and read here and is never computed.
    ''' </summary>
    Private _produktionszeit As Int16
    Private _produktionszeitUmrechnungsfaktor As Decimal
    ''' <summary>
    ''' This holds the list of position handles (BelPosID) to remove. SaveRessourcenPositionen
    ''' parses it with Expression.Count and Expression.Parse and deletes each row after writing the
    ''' remaining positions.
    ''' </summary>
    Private _positionenDeleted As String = String.Empty
    Private _sprache As String = String.Empty

    ''' <summary>
    ''' This is the fourth key part. It is compared with AuspraegungID in the header table and with
    ''' AuspraegungIDKopf in the positions table.
    ''' </summary>
    Private _auspraegungsHandle As Int32
    ''' <summary>
    ''' This is filled by Read from the article's Variante column. Read clears it when the Varianten
    ''' license option is missing, so HatVariantenWawi is then False.
    ''' </summary>
    Private _varianteWawi As String = String.Empty
    Private _hatVariantenWawi As Boolean

    ''' <summary>
    ''' Reset sets this to "G". Saving a header with "S" turns every other variant of the same
    ''' article and characteristic that also has "S" back to "G".
    ''' </summary>
    Private _status As String = String.Empty
    Private _statusIndex As Int16

    'Misc
    Private _errors As ApplicationStateInfo
    ''' <summary>
    ''' Init sets this field. UserProperties, Find, Save and the language methods dereference it, so
    ''' they fail before Init has run.
    ''' </summary>
    Private _mandant As Mandant

    ''' <summary>
    ''' This is created lazily by Positionen and replaced by ReadPositionen. Its order becomes the
    ''' stored Position numbering on save.
    ''' </summary>
    Private _positionen As RessourcenPositionCollection
    ''' <summary>
    ''' This holds a clone of the client's "Ressourcenliste" field definitions, so values set here
    ''' do not touch the shared definitions. Reset drops it.
    ''' </summary>
    Private _userProperties As UserDefinedFieldCollection

#End Region

#Region "Events"

    ''' <summary>
    ''' ReadPositionen raises these three events in order: MeterInit once with the row count,
    ''' MeterUpdate once per position read, and MeterRemove at the end.
    ''' </summary>
    Public Event MeterInit As EventHandler(Of TaskMeterInitEventArgs)
    Public Event MeterUpdate As EventHandler(Of TaskMeterUpdateEventArgs)
    Public Event MeterRemove As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Find raises this event when no header row matches the key, before falling back to the
    ''' article master data.
    ''' </summary>
    Public Event RessourcenlisteNew As EventHandler(Of RessourcenlisteNewEventArgs)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The constructor does no setup. Init must be called with a client before any data access,
    ''' user field access or save.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Public Singles/Properties"

    ''' <summary>
    ''' The collection is created on first access, so a list without positions yields an empty
    ''' collection rather than Nothing.
    ''' </summary>
    Public ReadOnly Property Positionen() As RessourcenPositionCollection
        Get
            If _positionen Is Nothing Then
                _positionen = New RessourcenPositionCollection
            End If
            Return _positionen
        End Get
    End Property

    ''' <summary>
    ''' The field definitions are cloned on first access after Init or Reset. Accessing this
    ''' property before Init throws, because _mandant is still Nothing.
    ''' </summary>
    Public ReadOnly Property UserProperties() As UserDefinedFieldCollection
        Get
            If _userProperties Is Nothing Then
                _userProperties = _mandant.UserDefinedFieldManager.GetUserDefinedFields("Ressourcenliste").Clone()
            End If
            Return _userProperties
        End Get
    End Property

    ''' <summary>
    ''' Reading a name that is not a defined user field returns DBNull.Value. Writing such a name is
    ''' silently ignored, so no new fields can be added through this property.
    ''' </summary>
    Default Public Property UserDefinedProperty(ByVal name As String) As Object
        Get
            If UserProperties.Contains(name) Then
                Return UserProperties(name).Value
            Else
                Return DBNull.Value
            End If
        End Get
        Set(ByVal value As Object)
            If UserProperties.Contains(name) Then
                UserProperties(name).Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing Artikelnummer, Variante or AuspraegungsHandle after loading makes
    ''' SaveRessourcenKopf look up a different key. A missing row then leads to an INSERT rather
    ''' than an UPDATE of the loaded row.
    ''' </summary>
    Public Property Artikelnummer() As String
        Get
            Return _artikelnummer
        End Get
        Set(ByVal Value As String)
            _artikelnummer = Value
        End Set
    End Property

    Public Property Variante() As String
        Get
            Return _variante
        End Get
        Set(ByVal Value As String)
            _variante = Value
        End Set
    End Property

    Public Property DimensionsText() As String
        Get
            Return _dimensionsText
        End Get
        Set(ByVal value As String)
            _dimensionsText = value
        End Set
    End Property

    Public Property Bezeichnung1() As String
        Get
            Return _bezeichnung1
        End Get
        Set(ByVal Value As String)
            _bezeichnung1 = Value
        End Set
    End Property

    Public Property Bezeichnung2() As String
        Get
            Return _bezeichnung2
        End Get
        Set(ByVal Value As String)
            _bezeichnung2 = Value
        End Set
    End Property

    Public Property Matchcode() As String
        Get
            Return _matchcode
        End Get
        Set(ByVal Value As String)
            _matchcode = Value
        End Set
    End Property

    Public Property Memo() As String
        Get
            Return _memo
        End Get
        Set(ByVal Value As String)
            _memo = Value
        End Set
    End Property

    Public Property ZeichnungsNummer() As String
        Get
            Return _zeichnungsNummer
        End Get
        Set(ByVal value As String)
            _zeichnungsNummer = value
        End Set
    End Property

    Public Property VonMenge() As Decimal
        Get
            Return _vonMenge
        End Get
        Set(ByVal value As Decimal)
            _vonMenge = value
        End Set
    End Property

    Public Property BisMenge() As Decimal
        Get
            Return _bisMenge
        End Get
        Set(ByVal value As Decimal)
            _bisMenge = value
        End Set
    End Property

    Public Property VonDatum() As Object
        Get
            Return _vonDatum
        End Get
        Set(ByVal value As Object)
            _vonDatum = value
        End Set
    End Property

    Public Property BisDatum() As Object
        Get
            Return _bisDatum
        End Get
        Set(ByVal value As Object)
            _bisDatum = value
        End Set
    End Property

    Public Property IstFremdfertigung() As Boolean
        Get
            Return _istFremdfertigung
        End Get
        Set(ByVal value As Boolean)
            _istFremdfertigung = value
        End Set
    End Property

    Public Property IstDefault() As Boolean
        Get
            Return _istDefault
        End Get
        Set(ByVal value As Boolean)
            _istDefault = value
        End Set
    End Property

    Public Property Menge() As Decimal
        Get
            Return _menge
        End Get
        Set(ByVal Value As Decimal)
            _menge = Value
        End Set
    End Property

    Public Property VerkaufsPreis() As Decimal
        Get
            Return _verkaufsPreis
        End Get
        Set(ByVal value As Decimal)
            _verkaufsPreis = value
        End Set
    End Property

    Public Property ErrorHandle() As Boolean
        Get
            Return _errorHandle
        End Get
        Set(ByVal Value As Boolean)
            _errorHandle = Value
        End Set
    End Property

    Public Property Produktionszeit() As Int16
        Get
            Return _produktionszeit
        End Get
        Set(ByVal Value As Int16)
            _produktionszeit = Value
        End Set
    End Property

    Public Property ProduktionszeitUmrechnungsfaktor() As Decimal
        Get
            Return _produktionszeitUmrechnungsfaktor
        End Get
        Set(ByVal Value As Decimal)
            _produktionszeitUmrechnungsfaktor = Value
        End Set
    End Property

    Public Property PositionenDeleted() As String
        Get
            Return _positionenDeleted
        End Get
        Set(ByVal value As String)
            _positionenDeleted = value
        End Set
    End Property

    Public Property AuspraegungsHandle() As Int32
        Get
            Return _auspraegungsHandle
        End Get
        Set(ByVal value As Int32)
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

    Public Property HatVariantenWawi() As Boolean
        Get
            Return _hatVariantenWawi
        End Get
        Set(ByVal value As Boolean)
            _hatVariantenWawi = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return _status
        End Get
        Set(ByVal value As String)
            _status = value
        End Set
    End Property

    Public Property StatusIndex() As Int16
        Get
            Return _statusIndex
        End Get
        Set(ByVal value As Int16)
            _statusIndex = value
        End Set
    End Property

    Public Property Sprache() As String
        Get
            Return _sprache
        End Get
        Set(ByVal value As String)
            _sprache = value
        End Set
    End Property

    ''' <summary>
    ''' The getter creates an empty ApplicationStateInfo when none exists. Init, Save and the error
    ''' paths replace it, so collected errors only survive until the next call to Init or Save.
    ''' </summary>
    Public Property Errors() As ApplicationStateInfo
        Get
            If _errors Is Nothing Then
                _errors = New ApplicationStateInfo
            End If
            Return _errors
        End Get
        Set(ByVal Value As ApplicationStateInfo)
            _errors = Value
        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Reset restores the state of an unloaded list. Collections are set to Nothing rather than
    ''' cleared, so the lazy getters rebuild them on next access.
    ''' </summary>
    Public Sub Reset()
        'Kopfdaten
        _artikelnummer = String.Empty
        _variante = String.Empty
        _bezeichnung1 = String.Empty
        _bezeichnung2 = String.Empty
        _matchcode = String.Empty
        _memo = String.Empty
        _dimensionsText = String.Empty
        _zeichnungsNummer = String.Empty
        ' Assigning Nothing to a Decimal gives 0, so both quantity bounds and the sales price
        ' reset to zero.
        _vonMenge = Nothing
        _bisMenge = Nothing
        _vonDatum = DBNull.Value
        _bisDatum = DBNull.Value
        _istFremdfertigung = False
        _produktionszeit = 0
        ' The conversion factor defaults to 1 and Menge defaults to 1, not 0. A new list therefore
        ' starts with a neutral factor and a single unit.
        _produktionszeitUmrechnungsfaktor = 1
        _sprache = String.Empty

        _istDefault = False
        _menge = 1
        _verkaufsPreis = Nothing
        _errorHandle = False
        _auspraegungsHandle = 0
        _varianteWawi = String.Empty
        _hatVariantenWawi = False

        'Positionen
        _positionen = Nothing

        'Userproperties
        _userProperties = Nothing

        'Fehlerobjekt
        _errors = Nothing

        ' "G" is the default status. It is also the value SaveRessourcenKopf writes into other
        ' variants that hold "S".
        _status = "G"
        _statusIndex = 0

        _positionenDeleted = String.Empty
    End Sub

    ''' <summary>
    ''' Init returns True only when Find loaded either an existing header or the article master
    ''' fallback. It returns False for a missing license, an empty article number or a read error,
    ''' and throws only when mandant is Nothing.
    ''' </summary>
    Public Function Init(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal variante As String, ByVal auspraegungsHandle As Int32) As Boolean
        ' Reset runs before the argument check, so even a call that throws leaves the object
        ' emptied.
        Me.Reset()

        If mandant Is Nothing Then
            Throw New ArgumentNullException("mandant")
        End If

        _errors = New ApplicationStateInfo
        _mandant = mandant

        ' Without the production license option, error 5927 is recorded and loading stops before
        ' any database access.
        If Not LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsWawi.Produktion) Then
            _errors.AppendError(5927, My.Resources.FehlerFehlendeLizenz)
            Return False
        End If

        ' An empty article number returns False without recording any error.
        If artikelnummer = String.Empty Then
            Return False
        End If

        Me.Artikelnummer = artikelnummer
        Me.Variante = variante
        Me.AuspraegungsHandle = auspraegungsHandle

        ' When no variant is passed, RessourcenTools.VarianteNaechste supplies one for this
        ' article and characteristic, and the header is then looked up under that variant.
        If Info.IsNullOrEmpty(_variante) Then
            _variante = ConversionHelper.ToString(RessourcenTools.VarianteNaechste(mandant, Me.Artikelnummer, Me.AuspraegungsHandle))
        End If

        Return Find()
    End Function

    ''' <summary>
    ''' This shared helper delegates directly to RessourcenTools.VariantenAlle and needs no loaded
    ''' instance.
    ''' </summary>
    Public Shared Function Varianten(ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal auspraegungsHandle As Int32, ByVal istGueltig As Boolean) As String
        Return RessourcenTools.VariantenAlle(mandant, artikelnummer, auspraegungsHandle, istGueltig)
    End Function


    ''' <summary>
    ''' Save returns True only after a commit. Any failure lands in the Catch, which rolls back and
    ''' returns the default False. An empty article number also returns False, with Errors left
    ''' empty.
    ''' </summary>
    Public Function Save() As Boolean
        Try
            _errors = New ApplicationStateInfo

            ' Exit Function here returns the Boolean default, False, before any handle is assigned
            ' or any transaction is opened.
            If _artikelnummer = String.Empty Then Exit Function

            ' Handles are assigned before the transaction starts, so positions keep their new
            ' handles even if the later writes are rolled back.
            For Each item As RessourcenPosition In Positionen

                'Wenn die Position neu ist, so erzeuge ich eine TAN und setze das Neu-Bit damit Save darauf reagieren kann
                If item.BelegPositionsHandle = 0 Then
                    item.BelegPositionsHandle = _mandant.MainDevice.GetTan("KHKPpsRessourcenPositionen", _mandant.Id)
                    item.IsNew = True
                Else
                    item.IsNew = False
                    'Falls der Datensatz bereits gespeichert wurde, muss Neu wieder auf True gesetzt werden
                End If

                'Achte nun darauf, dass IsNew immer den tatsächlichen Zustand hat (Gerade auch bei mehrfachem speichern wichtig!)
                If item.IsNew = False Then
                    ' A position whose handle came from an earlier, rolled-back save has no row
                    ' yet. For example, handle 4711 without a matching BelPosID row becomes IsNew
                    ' True again and is inserted, not updated.
                    item.IsNew = Not _mandant.MainDevice.Lookup.RowExists("BelPosID", "KHKPpsRessourcenPositionen", "Mandant = " & _mandant.Id & " AND BelPosID = " & item.BelegPositionsHandle)
                End If

                ' Only work-step positions ("AG") carry sub-positions. Their handles come from the
                ' separate AG positions table, and the parent is marked dirty so it gets written.
                If item.RessourceTyp = "AG" Then
                    For Each positionAg As RessourcenArbeitsgangPosition In item.ArbeitsgangPositionen
                        'Wenn der AG neu ist, muss die TAn geholt werden!
                        If positionAg.BelegArbeitsgangPositionsHandle = 0 Then
                            positionAg.BelegArbeitsgangPositionsHandle = _mandant.MainDevice.GetTan("KHKPpsRessourcenAgPositionen", _mandant.Id)
                            positionAg.IsNew = True
                        Else
                            positionAg.IsNew = False
                        End If
                        'Achte nun darauf, dass IsNew immer den tatsächlichen Zustand hat (Gerade auch bei mehrfachem speichern wichtig!)
                        If positionAg.IsNew = False Then
                            positionAg.IsNew = Not _mandant.MainDevice.Lookup.RowExists("BelAGPosID", "KHKPpsRessourcenAgPositionen", "Mandant = " & _mandant.Id & " AND BelAgPosID = " & positionAg.BelegArbeitsgangPositionsHandle)
                        End If
                        ' The parent is marked dirty inside the loop. An AG position with no
                        ' work-step sub-positions is therefore not forced to be rewritten.
                        item.IsDirty = True
                    Next
                End If
            Next
            ' Header and position writes run on the second connection inside one transaction.
            ' Use2ndConnection is switched back off on commit, on rollback and in the Catch.
            _mandant.MainDevice.Use2ndConnection = True
            _mandant.MainDevice.GenericConnection.BeginTransaction()

            ' Header is saved before positions. Each helper records its own detailed error, and
            ' the 5101 or 5102 entry is appended after it.
            _errors.Clear()

            If Not SaveRessourcenKopf() Then _errors.AppendError(5101, My.Resources.FehlerSpeichernRessourcenKopf)

            If Not SaveRessourcenPositionen() Then _errors.AppendError(5102, My.Resources.FehlerSpeichernRessourcenPositionen)

            ' Any entry in Errors counts as failure, including the detailed entries the helpers
            ' append. All statements of this save are rolled back before the exception is raised.
            If _errors.Count > 0 Then
                _mandant.MainDevice.GenericConnection.RollbackTransaction()
                _mandant.MainDevice.Use2ndConnection = False
                ' The first 5101 or 5102 entry found decides the message of the 5105 exception.
                ' Entries with other numbers are passed over.
                For Each fehler As ApplicationStateInfoItem In _errors
                    Select Case fehler.Number
                        Case 5101 'Fehler beim Schreiben des Kopfes
                            Throw New OfficeLineException(5105, My.Resources.FehlerSpeichernRessourcenKopf)
                        Case 5102 'Fehler beim Schreiben einer oder mehrerer Positionen --> Gesamten Beleg canceln
                            Throw New OfficeLineException(5105, My.Resources.FehlerSpeichernRessourcenPositionen)
                        Case Else
                    End Select
                Next
            End If

            ' This is reached only when both helpers succeeded and Errors stayed empty.
            _mandant.MainDevice.GenericConnection.CommitTransaction()
            _mandant.MainDevice.Use2ndConnection = False
            Return True
        Catch
            _mandant.MainDevice.GenericConnection.RollbackTransaction()
            _mandant.MainDevice.Use2ndConnection = False
            ' Error numbers from 5100 to 5200 are not appended again, because the entries that
            ' triggered them are already in Errors.
            If Err.Number < 5100 Or Err.Number > 5200 Then
                If Not String.IsNullOrEmpty(ErrorToString) Then
                    _errors.AppendError(Err.Number, ErrorToString)
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete returns True after committing both deletes. It returns False without any effect when
    ''' Init has not set a client, and returns False with a recorded error when a statement fails.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim sql As StringBuilder

        If _mandant IsNot Nothing Then
            Try
                ' Unlike Save, this transaction runs on the main connection and does not switch to
                ' the second connection.
                _mandant.MainDevice.GenericConnection.BeginTransaction()

                'Zuerst die Positionen löschen
                sql = New StringBuilder(256)
                ' Positions are deleted first, matched on the header key through
                ' AuspraegungIDKopf. Deleting the header first would leave those position rows
                ' without a parent.
                sql.Append("DELETE FROM KHKPpsRessourcenPositionen WHERE Mandant = ")
                sql.Append(_mandant.Id)
                sql.Append(" AND Artikelnummer = ")
                sql.Append(SqlStrings.ToSqlString(Artikelnummer))
                sql.Append(" AND Variante = ")
                sql.Append(SqlStrings.ToSqlString(Variante))
                sql.Append(" AND AuspraegungIDKopf = ")
                sql.Append(AuspraegungsHandle)
                _mandant.MainDevice.GenericConnection.ExecuteNonQuery(sql.ToString, True)

                'Dann den Kopf löschen
                sql = New StringBuilder(256)
                ' The header delete uses the backing fields. They hold the same values as the
                ' properties used in the positions delete.
                sql.Append("DELETE FROM KHKPpsRessourcenKopf WHERE Mandant = ")
                sql.Append(_mandant.Id)
                sql.Append(" AND Artikelnummer = ")
                sql.Append(SqlStrings.ToSqlString(_artikelnummer))
                sql.Append(" AND Variante = ")
                sql.Append(SqlStrings.ToSqlString(_variante))
                sql.Append(" AND AuspraegungID = ")
                sql.Append(AuspraegungsHandle)
                _mandant.MainDevice.GenericConnection.ExecuteNonQuery(sql.ToString, True)

                _mandant.MainDevice.GenericConnection.CommitTransaction()
                Return True

            Catch
                _mandant.MainDevice.GenericConnection.RollbackTransaction()
                _errors.AppendErrorWithSource(Err.Number, ErrorToString(Err.Number), System.Reflection.MethodBase.GetCurrentMethod.Name, False, Err, ErrorToString())
            End Try
        End If
    End Function

    ''' <summary>
    ''' Flags is a bit mask. Bit 1 updates the header, bit 8 updates MA positions of material kind
    ''' IT, BT or ETL, bit 16 updates FF positions, and bit 32 appends to the existing dimension
    ''' text instead of replacing it.
    ''' </summary>
    Public Sub SpracheChange(ByVal flags As Integer)

        'Den Hauptartikel
        If ((flags And 1) <> 0) Then
            ' The header's Bezeichnung1 and Bezeichnung2 are overwritten directly. Its dimension
            ' text is assembled only from the language's dimension text and long text.
            Dim artikelNummer As String = Me.Artikelnummer
            Dim bez12 As String = String.Empty
            Dim bez22 As String = String.Empty
            Dim dimText2 As String = String.Empty
            Dim langText As String = String.Empty
            Dim textFound As Boolean

            ' When the article has no text row for Sprache, the header is left unchanged.
            textFound = SpracheChangeTexteGet(artikelNummer, Me.Sprache, bez12, bez22, dimText2, langText)

            If textFound Then
                Me.Bezeichnung1 = bez12
                Me.Bezeichnung2 = bez22

                ' With bit 32, the new text is appended to the current text after a blank line.
                ' Without it, the new text replaces the old one.
                If (flags And 32) <> 0 Then
                    'Dimensionstext
                    Me.DimensionsText = SpracheChangeTextAssemble(Me.DimensionsText, "", "", dimText2, langText)
                Else
                    Me.DimensionsText = SpracheChangeTextAssemble("", "", "", dimText2, langText)
                End If
            End If
        End If

        ' The mask 30 covers bits 2, 4, 8 and 16. The actual changes below depend only on bits 8
        ' and 16.
        If (flags And 30) <> 0 Then

            Dim i As Integer
            Dim j As Integer
            Dim pos As RessourcenPosition
            Dim changeIt As Boolean
            Dim textFound As Boolean
            Dim artikelNummer As String
            Dim bez12 As String
            Dim bez22 As String
            Dim dimText2 As String
            Dim langText As String

            ' The counter i tracks the enumeration index and is used with the indexer
            ' Positionen(j). This requires the indexer and the enumeration to share the same
            ' order.
            i = 0
            j = 0

            ' For each FF or MA at index i, walks back from i until an AG or an earlier FF or MA,
            ' so each position is visited once.
            For Each pos In Me.Positionen
                ' For example, with types [AG, MA, FF, XX, MA] at indexes 0 to 4, the walk for i =
                ' 4 visits index 4, then index 3 (XX, not changed), and stops at the FF at index
                ' 2.
                If ((pos.RessourceTyp = "FF") Or (pos.RessourceTyp = "MA")) Then
                    j = i
                    While (j >= 0)
                        pos = Me.Positionen(j)

                        changeIt = False

                        ' The entry at index i itself is processed; earlier FFs and MAs end the walk.
                        If (pos.RessourceTyp = "AG") OrElse (((pos.RessourceTyp = "FF") OrElse (pos.RessourceTyp = "MA")) AndAlso (j < i)) Then
                            Exit While
                        End If

                        ' MA positions are changed only for material kinds IT, BT and ETL. Other
                        ' material kinds keep their text.
                        If (flags And 8) <> 0 Then
                            If (pos.RessourceTyp = "MA") Then
                                If (pos.Materialteileart = "IT") OrElse (pos.Materialteileart = "BT") OrElse (pos.Materialteileart = "ETL") Then
                                    changeIt = True
                                End If

                            End If
                        End If

                        ' Under bit 16, every FF position is changed, regardless of its other
                        ' fields.
                        If (flags And 16) <> 0 Then
                            If (pos.RessourceTyp = "FF") Then
                                changeIt = True
                            End If
                        End If

                        If changeIt Then
                            ' The resource number is used as the article number for the text
                            ' lookup. Positions therefore take their texts from the resource's own
                            ' article.
                            artikelNummer = pos.RessourceNummer
                            bez12 = String.Empty
                            bez22 = String.Empty
                            dimText2 = String.Empty
                            langText = String.Empty

                            textFound = SpracheChangeTexteGet(artikelNummer, Me.Sprache, bez12, bez22, dimText2, langText)

                            If textFound Then
                                ' For positions, both designations are part of the assembled
                                ' dimension text, because positions get no separate designation
                                ' fields here.
                                If (flags And 32) <> 0 Then
                                    'Dimensionstext
                                    pos.DimensionsText = SpracheChangeTextAssemble(pos.DimensionsText, bez12, bez22, dimText2, langText)
                                Else
                                    pos.DimensionsText = SpracheChangeTextAssemble("", bez12, bez22, dimText2, langText)
                                End If
                            End If

                        End If
                        j -= 1
                    End While
                End If
                i += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' The method joins the non-empty parts with CRLF. For example, "A" and "B" give "A", CRLF,
    ''' CRLF, "B", and a lone textPrev "A" gives "A" followed by CRLF. Every argument must be
    ''' non-Nothing, because .Length on Nothing throws.
    ''' </summary>
    Private Function SpracheChangeTextAssemble(ByVal textPrev As String, ByVal bezeichnung1 As String, ByVal bezeichnung2 As String, ByVal dimensionstext As String, ByVal langtext As String) As String

        Dim text As String = String.Empty

        ' The CRLF added here plus the separator added before the next non-empty part produce a
        ' blank line between the old and new text.
        If textPrev.Length > 0 Then
            text = textPrev & vbCrLf
        End If

        If bezeichnung1.Length > 0 Then
            If text.Length > 0 Then
                text &= vbCrLf
            End If
            text &= bezeichnung1
        End If

        If bezeichnung2.Length > 0 Then
            If text.Length > 0 Then
                text &= vbCrLf
            End If
            text &= bezeichnung2
        End If

        If dimensionstext.Length > 0 Then
            If text.Length > 0 Then
                text &= vbCrLf
            End If
            text &= dimensionstext
        End If

        If langtext.Length > 0 Then
            If text.Length > 0 Then
                text &= vbCrLf
            End If
            text &= langtext
        End If

        Return text

    End Function

    ''' <summary>
    ''' The method returns True and fills the four ByRef outputs from the first matching row. When
    ''' no row matches, it returns False and leaves the outputs as the caller set them.
    ''' </summary>
    Private Function SpracheChangeTexteGet(ByVal artikelnummer As String, ByVal sprache As String, _
                                           ByRef bezeichnung1 As String, ByRef bezeichnung2 As String, _
                                           ByRef dimensionstext As String, ByRef langtext As String) As Boolean

        Dim sqlString As String
        Dim foundText As Boolean = False

        ' The client's default language reads the texts straight from the article master. Any
        ' other language reads from the per-language designation table filtered by Sprache.
        If (sprache = _mandant.PropertyManager.PropertiesAllUsers.Sprache) Then
            'Sprache ist die Standard Sprache
            sqlString = "SELECT Bezeichnung1, Bezeichnung2, Dimensionstext, Langtext FROM KHKArtikel WITH(READUNCOMMITTED) WHERE Artikelnummer=" & SqlStrings.ToSqlString(artikelnummer) _
                & " AND Mandant=" & _mandant.Id
        Else
            'Nicht-Standard Sprache
            sqlString = "SELECT Bezeichnung1, Bezeichnung2, Dimensionstext, Langtext FROM KHKArtikelBezeichnung WITH(READUNCOMMITTED) WHERE Artikelnummer=" & SqlStrings.ToSqlString(artikelnummer) _
                & " AND Sprache=" & SqlStrings.ToSqlString(sprache) _
                & " AND Mandant=" & _mandant.Id
        End If

        Using reader As Renlarex.OfficeLine.Data.IGenericReader = _mandant.MainDevice.GenericConnection.ExecuteReader(sqlString)
            ' Only the first row is used. The outputs are assigned only inside this branch.
            If reader.HasRows Then
                foundText = True
                reader.Read()

                bezeichnung1 = reader.GetString("Bezeichnung1")
                bezeichnung2 = reader.GetString("Bezeichnung2")
                dimensionstext = reader.GetString("Dimensionstext")
                langtext = reader.GetString("Langtext")

            End If
        End Using

        Return foundText

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Find returns the result of Read, or False when the query or Read throws. The error is then
    ''' recorded and the recordset is still disposed.
    ''' </summary>
    Private Function Find() As Boolean
        Dim result As Boolean = False
        Dim sql As StringBuilder

        Dim reader As IGenericRecordset
        Dim leer As Boolean
        Try

            'Daten aus dem Ressourcenkopf lesen
            sql = New StringBuilder(128)
            ' The header is looked up by all four key parts. At most the first matching row is
            ' passed on to Read.
            sql.Append("SELECT * FROM KHKPPsRessourcenkopf WITH(Readuncommitted) WHERE Mandant = ")
            sql.Append(_mandant.Id)
            sql.Append(" AND Artikelnummer = ")
            sql.Append(SqlStrings.ToSqlString(_artikelnummer))
            sql.Append(" AND Variante = ")
            sql.Append(SqlStrings.ToSqlString(_variante))
            sql.Append(" AND AuspraegungID = ")
            sql.Append(AuspraegungsHandle)
            ' The recordset is opened before the inner Try, so the Finally below disposes it on
            ' every path that follows.
            reader = _mandant.MainDevice.GenericConnection.OpenRecordset(sql.ToString(), True)

            Try
                ' For an existing row, the stored AuspraegungID is passed on. As an expression
                ' argument it cannot be written back by Read's ByRef parameter.
                If reader.EOF = False Then
                    result = Me.Read(reader, reader.GetInt32("AuspraegungID"))
                Else
                    ' When no header row exists, handlers are notified first. Unless leer is True
                    ' afterwards, Read gets the empty recordset and fills the header from the
                    ' article master.
                    RaiseEvent RessourcenlisteNew(Me, New RessourcenlisteNewEventArgs(leer))
                    If Not leer Then
                        result = Me.Read(reader, (_auspraegungsHandle))
                    End If
                End If
            Finally
                ' This Finally disposes the recordset on every path through the inner Try.
                If _
                reader IsNot Nothing Then reader.Dispose()
            End Try
        Catch

            ' Exceptions are recorded with their source and not rethrown, so Find returns False.
            _errors.AppendErrorWithSource(Err.Number, ErrorToString(Err.Number), System.Reflection.MethodBase.GetCurrentMethod.Name, False, Err, ErrorToString())
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The method reads header fields from the recordset when it has a row, and otherwise from
    ''' KHKArtikel. The ByRef handle matters only for the article path, where the license check may
    ''' have reset it to 0.
    ''' </summary>
    Private Function Read(ByVal ressourcenKopfReader As IGenericRecordset, ByRef auspraegungsHandle As Int32) As Boolean
        Dim selectStringBuilder As StringBuilder
        Dim result As Boolean
        Dim userProperty As UserDefinedField
        Dim artikelUserProperties As UserDefinedFieldCollection

        Try

            ' The article's master variant is read on both paths. It is empty when the article has
            ' none, which makes HatVariantenWawi False.
            _varianteWawi = ConversionHelper.ToString(_mandant.MainDevice.Lookup.GetValue("Variante", "KHKArtikel", "Mandant = " & _mandant.Id & " AND Artikelnummer = " & SqlStrings.ToSqlString(_artikelnummer), String.Empty))
            _hatVariantenWawi = _varianteWawi <> String.Empty
            ' Without the Varianten license, the handle is forced to 0. That 0 is kept only on the
            ' article-master path, because the existing-row path reads AuspraegungID from the row.
            If Not LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsWawi.Varianten) Then
                auspraegungsHandle = 0
                _varianteWawi = String.Empty
                _hatVariantenWawi = False
            End If

            ' For an existing header, AuspraegungID is taken from the stored row and overwrites
            ' the value passed to Init.
            If ressourcenKopfReader.EOF = False Then
                _auspraegungsHandle = ressourcenKopfReader.GetInt32("AuspraegungID")

                _matchcode = ressourcenKopfReader.GetString("Matchcode")
                _memo = ressourcenKopfReader.GetString("Memo")

                _dimensionsText = ressourcenKopfReader.GetString("DimText")

                ' An empty stored dimension text falls back to the article master's
                ' Dimensionstext, so the loaded value can differ from what is stored in the
                ' header.
                If String.IsNullOrEmpty(_dimensionsText) Then
                    _dimensionsText = _mandant.MainDevice.Lookup.GetString("Dimensionstext", "KHKArtikel", "Artikelnummer = " & _
                        SqlStrings.ToSqlString(_artikelnummer) & " And Mandant = " & _mandant.Id, "")
                End If

                _zeichnungsNummer = ressourcenKopfReader.GetString("Zeichnungsnummer")
                _vonMenge = ressourcenKopfReader.GetDecimal("VonMenge")
                _bisMenge = ressourcenKopfReader.GetDecimal("BisMenge")
                _vonDatum = ressourcenKopfReader("VonDatum")
                _bisDatum = ressourcenKopfReader("BisDatum")
                _istFremdfertigung = ressourcenKopfReader.GetDBBoolean("IstFremdfertigung")
                _bezeichnung1 = ressourcenKopfReader.GetString("Bezeichnung1")
                _bezeichnung2 = ressourcenKopfReader.GetString("Bezeichnung2")
                ' IstDefault goes through ConversionHelper.ToBoolean rather than GetDBBoolean like
                ' IstFremdfertigung. Both values are written back through CShort.
                _istDefault = ConversionHelper.ToBoolean(ressourcenKopfReader("IstDefault"))
                _menge = ressourcenKopfReader.GetDecimal("Menge")
                _verkaufsPreis = ressourcenKopfReader.GetDecimal("VKPreis")
                _produktionszeit = ressourcenKopfReader.GetInt16("Produktionszeit")
                _produktionszeitUmrechnungsfaktor = ressourcenKopfReader.GetDecimal("UmrechnungsfaktorPZ")
                _status = ressourcenKopfReader.GetString("Status")
                _statusIndex = ressourcenKopfReader.GetInt16("StatIndex")
                _sprache = ressourcenKopfReader.GetString("Sprache")

                'Userproperties
                For Each userProperty In UserProperties
                    ' Only user fields that have a same-named column in the header recordset are
                    ' filled. All others keep their cloned default values.
                    If ressourcenKopfReader.Contains(userProperty.Name) Then
                        userProperty.Value = ressourcenKopfReader.GetValue(userProperty.Name)
                    End If
                Next

                'Ressourcenpositionen lesen
                result = ReadPositionen()
            Else
                'Die Ressourcenliste, Kopfdaten anhand des Artikelstamms lesen
                selectStringBuilder = New StringBuilder(256)
                ' The SELECT list starts with the article's user field columns that also exist as
                ' Ressourcenliste user fields. Each is followed by a comma, so the fixed column
                ' list below can follow directly.
                selectStringBuilder.Append("SELECT ")

                artikelUserProperties = _mandant.UserDefinedFieldManager.GetUserDefinedFields("Artikel")
                For Each userProperty In artikelUserProperties
                    If UserProperties.Contains(userProperty.Name) Then
                        selectStringBuilder.Append(ConversionHelper.ToString(userProperty.Name))
                        selectStringBuilder.Append(",")
                    End If
                Next

                ' This is the article-master fallback. Memo, quantities, dates, prices and status
                ' keep their Reset values, and no positions are read.
                selectStringBuilder.Append(" Bezeichnung1, Bezeichnung2, Matchcode, Zeichnungsnummer, Dimensionstext FROM KHKArtikel WITH(ReadUncommitted) WHERE Mandant = ")
                selectStringBuilder.Append(_mandant.Id)
                selectStringBuilder.Append(" AND Artikelnummer = ")
                selectStringBuilder.Append(SqlStrings.ToSqlString(_artikelnummer))

                Using artikelReader As IGenericReader = _mandant.MainDevice.GenericConnection.ExecuteReader(selectStringBuilder.ToString)
                    If artikelReader.HasRows = True Then
                        artikelReader.Read()
                        For Each userProperty In artikelUserProperties
                            ' A user field is copied only when it exists in the resource list
                            ' definitions and also in the returned row.
                            If UserProperties.Contains(userProperty.Name) And artikelReader.Contains(userProperty.Name) Then
                                UserProperties(userProperty.Name).Value = artikelReader(userProperty.Name)
                            End If
                        Next
                        _bezeichnung1 = artikelReader.GetString("Bezeichnung1")
                        _bezeichnung2 = artikelReader.GetString("Bezeichnung2")
                        _matchcode = artikelReader.GetString("Matchcode")
                        _zeichnungsNummer = artikelReader.GetString("Zeichnungsnummer")
                        ' This applies the possibly license-reset handle, so without the Varianten
                        ' license a new list is keyed with characteristic 0.
                        _auspraegungsHandle = auspraegungsHandle
                        _dimensionsText = artikelReader.GetString("Dimensionstext")

                        result = True
                    Else
                        ' A missing article row records error 53928 with the article number, and
                        ' Read returns False.
                        Errors.AppendError(53928, My.Resources.FehlerLesenArtikelstammFormat(_artikelnummer))
                    End If

                End Using
            End If

            Return result
        Catch
            ' After an exception, the Function returns the default False.
            _errors.AppendErrorWithSource(Err.Number, ErrorToString(Err.Number), System.Reflection.MethodBase.GetCurrentMethod.Name, False, Err, ErrorToString())
        End Try
    End Function

    ''' <summary>
    ''' ReadPositionen returns True when all rows were read, including when there are none, and
    ''' False once a position fails. In that case the loop stops, but the failing position is still
    ''' added to the collection.
    ''' </summary>
    Private Function ReadPositionen() As Boolean
        Dim position As RessourcenPosition
        Dim openCondition As New StringBuilder(512)
        Dim okay As Boolean
        Dim count As Integer

        Try
            ReadPositionen = False
            ' Any positions held before are discarded. The collection is rebuilt from the database
            ' in stored Position order.
            _positionen = New RessourcenPositionCollection

            'Ressourcenpositionen
            openCondition.Append("SELECT * FROM KHKPpsRessourcenPositionen WITH(ReadUncommitted) WHERE Mandant = ")
            openCondition.Append(_mandant.Id)
            openCondition.Append(" AND Artikelnummer = ")
            openCondition.Append(SqlStrings.ToSqlString(_artikelnummer))
            openCondition.Append(" AND Variante = ")
            openCondition.Append(SqlStrings.ToSqlString(_variante))
            openCondition.Append(" AND AuspraegungIDKopf = ")
            openCondition.Append(AuspraegungsHandle)
            openCondition.Append(" ORDER BY Position")

            Using positionenReader As IGenericRecordset = _mandant.MainDevice.GenericConnection.OpenRecordset(openCondition.ToString, True)
                If positionenReader.EOF = False Then
                    ' RecordCount is read only when a row exists, so the meter is initialised with
                    ' 0 for an empty list.
                    count = positionenReader.RecordCount
                End If

                RaiseEvent MeterInit(Me, New TaskMeterInitEventArgs(My.Resources.PositionenLesen, count))

                okay = True
                ' The loop stops at the first failed Init or Read. Rows after it are not loaded,
                ' but the meter is still removed.
                Do While okay And positionenReader.EOF = False
                    position = New RessourcenPosition(_mandant)
                    ' Each position gets the header key before reading. The header key is assigned
                    ' again afterwards so it matches this header exactly.
                    okay = position.Init(Me.Artikelnummer, Me.Variante, Me.AuspraegungsHandle)
                    If okay Then
                        position.Artikelnummer = Me.Artikelnummer
                        position.Variante = Me.Variante
                        position.AuspraegungKopfHandle = Me.AuspraegungsHandle
                        okay = position.Read(positionenReader)
                    End If
                    ' The position is added before okay is checked, so a partly read position
                    ' stays in the collection.
                    _positionen.Add(position)
                    RaiseEvent MeterUpdate(Me, New TaskMeterUpdateEventArgs())
                    positionenReader.MoveNext()
                Loop
                RaiseEvent MeterRemove(Me, New EventArgs())
            End Using

            ' If the loop never ran, okay keeps its initial True. On an exception the Catch
            ' records the error and the function returns False.
            ReadPositionen = okay
        Catch
            _errors.AppendErrorWithSource(Err.Number, ErrorToString(Err.Number), System.Reflection.MethodBase.GetCurrentMethod.Name, False, Err, ErrorToString())
        End Try
    End Function

    ''' <summary>
    ''' The method returns True after the INSERT or UPDATE and the optional status reset. A failing
    ''' statement is recorded in the Catch and the function returns False.
    ''' </summary>
    Private Function SaveRessourcenKopf() As Boolean
        Dim sqlBuilder As StringBuilder
        Dim dataBuilder As StringBuilder
        Dim plausibility As String
        Dim userProperty As UserDefinedField
        Dim insert As Boolean
        Dim vonDatum As String
        Dim bisDatum As String

        Try
            ' The choice between INSERT and UPDATE depends on whether a header row exists for the
            ' current key, not on how the object was loaded.
            insert = Not _mandant.MainDevice.Lookup.RowExists("Artikelnummer", "KHKPpsRessourcenKopf", "Mandant = " & _mandant.Id & " AND Artikelnummer = " & SqlStrings.ToSqlString(Me.Artikelnummer) & " AND Variante = " & SqlStrings.ToSqlString(Me.Variante) & " AND AuspraegungID = " & Me.AuspraegungsHandle)

            ' Dates are written as a literal from DateToAdo, or as the bare word NULL when empty,
            ' so the literal is never quoted twice.
            If Info.IsNullOrEmpty(_vonDatum) Then
                vonDatum = "NULL"
            Else
                vonDatum = DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(_vonDatum))
            End If

            If Info.IsNullOrEmpty(_bisDatum) Then
                bisDatum = "NULL"
            Else
                bisDatum = DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(_bisDatum))
            End If

            ' Column names and values are built in two parallel builders. Each user field adds one
            ' entry to both, so their counts stay equal.
            If insert Then

                sqlBuilder = New StringBuilder(1024)
                sqlBuilder.Append("INSERT INTO KHKPpsRessourcenkopf")
                sqlBuilder.Append("(Mandant")
                sqlBuilder.Append(",Artikelnummer")
                sqlBuilder.Append(",Variante")
                sqlBuilder.Append(",AuspraegungID")
                sqlBuilder.Append(",Bezeichnung1")
                sqlBuilder.Append(",Bezeichnung2")
                sqlBuilder.Append(",Matchcode")
                sqlBuilder.Append(",Memo")
                sqlBuilder.Append(",DimText")
                sqlBuilder.Append(",Zeichnungsnummer")
                sqlBuilder.Append(",VonMenge")
                sqlBuilder.Append(",BisMenge")
                sqlBuilder.Append(",VonDatum")
                sqlBuilder.Append(",BisDatum")
                sqlBuilder.Append(",IstFremdfertigung")
                sqlBuilder.Append(",VKPreis")
                sqlBuilder.Append(",Status")
                sqlBuilder.Append(",StatIndex")
                sqlBuilder.Append(",Produktionszeit")
                sqlBuilder.Append(",UmrechnungsfaktorPZ")
                sqlBuilder.Append(",Sprache")
                sqlBuilder.Append(",Menge")
                sqlBuilder.Append(",IstDefault")

                dataBuilder = New StringBuilder(1024)
                dataBuilder.Append(" VALUES(")
                dataBuilder.Append(_mandant.Id)
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_artikelnummer))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_variante))
                dataBuilder.Append(",")
                dataBuilder.Append(_auspraegungsHandle)
                dataBuilder.Append(",")
                ' Designations and matchcode are limited by Left(50), and EmptyStringToNull turns
                ' an empty result into NULL. Memo, dimension text and drawing number are written
                ' unchanged.
                dataBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_bezeichnung1.Left(50))))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_bezeichnung2.Left(50))))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_matchcode.Left(50))))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_memo))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_dimensionsText))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_zeichnungsNummer))
                dataBuilder.Append(",")
                ' Str formats decimals with a period regardless of culture and prefixes
                ' non-negative numbers with a space. For example, 12.5 becomes " 12.5", which SQL
                ' accepts as a number.
                dataBuilder.Append(Str(_vonMenge))
                dataBuilder.Append(",")
                dataBuilder.Append(Str(_bisMenge))
                dataBuilder.Append(",")
                dataBuilder.Append(vonDatum)
                dataBuilder.Append(",")
                dataBuilder.Append(bisDatum)
                dataBuilder.Append(",")
                ' CShort(True) is -1 in Visual Basic, so True flags are stored as -1 and False as
                ' 0.
                dataBuilder.Append(CShort(_istFremdfertigung))
                dataBuilder.Append(",")
                dataBuilder.Append(Str(_verkaufsPreis))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_status))
                dataBuilder.Append(",")
                dataBuilder.Append(_statusIndex)
                dataBuilder.Append(",")
                dataBuilder.Append(_produktionszeit)
                dataBuilder.Append(",")
                dataBuilder.Append(Str(_produktionszeitUmrechnungsfaktor))
                dataBuilder.Append(",")
                dataBuilder.Append(SqlStrings.ToSqlString(_sprache))
                dataBuilder.Append(",")
                dataBuilder.Append(Str(_menge))
                dataBuilder.Append(",")
                dataBuilder.Append(CShort(_istDefault))

                ' Every Ressourcenliste user field is written, not only those that were filled.
                ' Unset values become NULL.
                For Each userProperty In UserProperties
                    sqlBuilder.Append(",")
                    sqlBuilder.Append(userProperty.Name)
                    ' The snapshot lets the check after the Select detect a type that appended
                    ' nothing. That case still gets a NULL, keeping columns and values aligned.
                    plausibility = dataBuilder.ToString
                    If userProperty.Value Is Nothing OrElse Convert.IsDBNull(userProperty.Value) Then
                        dataBuilder.Append(",NULL")
                    Else
                        Select Case userProperty.Typ
                            Case UserDefinedFieldType.Int16
                                dataBuilder.Append(",")
                                dataBuilder.Append(ConversionHelper.ToInt16(userProperty.Value))
                                ' Integer and ComboBox values are converted back into the
                                ' property, so the object holds the same typed value that was
                                ' written.
                                userProperty.Value = ConversionHelper.ToInt16(userProperty.Value)
                            Case UserDefinedFieldType.ComboBox
                                dataBuilder.Append(",")
                                dataBuilder.Append(ConversionHelper.ToInt16(userProperty.Value))
                                userProperty.Value = ConversionHelper.ToInt16(userProperty.Value)
                            Case UserDefinedFieldType.Integer
                                dataBuilder.Append(",")
                                dataBuilder.Append(ConversionHelper.ToInt32(userProperty.Value))
                                userProperty.Value = ConversionHelper.ToInt32(userProperty.Value)
                            ' Numeric user values go through Str, for the same culture-independent
                            ' period as the header decimals.
                            Case UserDefinedFieldType.Currency, UserDefinedFieldType.Doubl, UserDefinedFieldType.Decimal
                                dataBuilder.Append(",")
                                dataBuilder.Append(Str(userProperty.Value))
                            Case UserDefinedFieldType.DateTime
                                ' A value that is not a valid date is stored as NULL rather than
                                ' failing the statement.
                                If DateTimeHelper.IsValidDate(userProperty.Value) Then
                                    dataBuilder.Append(",")
                                    dataBuilder.Append(DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(userProperty.Value)))
                                Else
                                    dataBuilder.Append(",NULL")
                                End If
                            Case UserDefinedFieldType.String
                                dataBuilder.Append(",")
                                dataBuilder.Append(SqlStrings.ToSqlString(userProperty.Value))
                            Case Else

                        End Select
                    End If
                    ' This guard covers Case Else. A field of any other type adds ",NULL" to match
                    ' its column name.
                    If plausibility = dataBuilder.ToString Then
                        dataBuilder.Append(",NULL")
                    End If
                Next

                sqlBuilder.Append(")")
                dataBuilder.Append(")")
                ' The column list is closed first and the VALUES part is appended after it,
                ' forming one INSERT statement.
                sqlBuilder.Append(dataBuilder.ToString)

            Else

                ' The UPDATE sets AuspraegungID to the same value the WHERE clause filters on, so
                ' the key itself never changes here.
                sqlBuilder = New StringBuilder(512)
                sqlBuilder.Append("UPDATE KHKPpsRessourcenKopf SET AuspraegungID = ")
                sqlBuilder.Append(_auspraegungsHandle)
                sqlBuilder.Append(",Bezeichnung1 = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_bezeichnung1.Left(50))))
                sqlBuilder.Append(",Bezeichnung2 = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_bezeichnung2.Left(50))))
                sqlBuilder.Append(",Matchcode = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(ConversionHelper.EmptyStringToNull(_matchcode.Left(50))))
                sqlBuilder.Append(",Memo = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_memo))
                sqlBuilder.Append(",DimText = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_dimensionsText))
                sqlBuilder.Append(",Zeichnungsnummer = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_zeichnungsNummer))
                sqlBuilder.Append(",VonMenge = ")
                sqlBuilder.Append(Str(_vonMenge))
                sqlBuilder.Append(",Bismenge = ")
                sqlBuilder.Append(Str(_bisMenge))
                sqlBuilder.Append(",VonDatum = ")
                sqlBuilder.Append(vonDatum)
                sqlBuilder.Append(",BisDatum = ")
                sqlBuilder.Append(bisDatum)
                sqlBuilder.Append(",IstFremdfertigung = ")
                sqlBuilder.Append(CShort(_istFremdfertigung))
                sqlBuilder.Append(",VKPreis = ")
                sqlBuilder.Append(Str(_verkaufsPreis))
                sqlBuilder.Append(",Status = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_status))
                sqlBuilder.Append(",StatIndex = ")
                sqlBuilder.Append(_statusIndex)
                sqlBuilder.Append(",Produktionszeit = ")
                sqlBuilder.Append(_produktionszeit)
                sqlBuilder.Append(",UmrechnungsfaktorPZ = ")
                sqlBuilder.Append(Str(_produktionszeitUmrechnungsfaktor))
                sqlBuilder.Append(",Sprache = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_sprache))
                sqlBuilder.Append(",Menge = ")
                sqlBuilder.Append(Str(_menge))
                sqlBuilder.Append(",IstDefault = ")
                sqlBuilder.Append(CShort(_istDefault))

                ' This repeats the INSERT value rules in "name=value" form. The snapshot is taken
                ' after the "=" so the guard below can append NULL.
                For Each userProperty In UserProperties
                    sqlBuilder.Append(",")
                    sqlBuilder.Append(userProperty.Name)
                    sqlBuilder.Append("=")
                    plausibility = sqlBuilder.ToString
                    If userProperty.Value Is Nothing OrElse Convert.IsDBNull(userProperty.Value) Then
                        sqlBuilder.Append("NULL")
                    Else
                        Select Case userProperty.Typ
                            Case UserDefinedFieldType.Int16
                                sqlBuilder.Append(ConversionHelper.ToInt16(userProperty.Value))
                                userProperty.Value = ConversionHelper.ToInt16(userProperty.Value)
                            Case UserDefinedFieldType.ComboBox
                                sqlBuilder.Append(ConversionHelper.ToInt16(userProperty.Value))
                                userProperty.Value = ConversionHelper.ToInt16(userProperty.Value)
                            Case UserDefinedFieldType.Integer
                                sqlBuilder.Append(ConversionHelper.ToInt32(userProperty.Value))
                                userProperty.Value = ConversionHelper.ToInt32(userProperty.Value)
                            Case UserDefinedFieldType.Currency, UserDefinedFieldType.Doubl, UserDefinedFieldType.Decimal
                                sqlBuilder.Append(Str(userProperty.Value))
                            Case UserDefinedFieldType.DateTime
                                If DateTimeHelper.IsValidDate(userProperty.Value) Then
                                    sqlBuilder.Append(DateTimeHelper.DateToAdo(ConversionHelper.ToDateTime(userProperty.Value)))
                                Else
                                    sqlBuilder.Append("NULL")
                                End If
                            Case UserDefinedFieldType.String
                                sqlBuilder.Append(SqlStrings.ToSqlString(userProperty.Value))
                            Case Else

                        End Select
                    End If
                    If plausibility = sqlBuilder.ToString Then
                        sqlBuilder.Append("NULL")
                    End If
                Next

                ' The WHERE clause uses the same four key parts as the existence check, so exactly
                ' the row found there is updated.
                sqlBuilder.Append(" WHERE Mandant=")
                sqlBuilder.Append(_mandant.Id)
                sqlBuilder.Append(" AND Artikelnummer = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_artikelnummer))
                sqlBuilder.Append(" AND Variante = ")
                sqlBuilder.Append(SqlStrings.ToSqlString(_variante))
                sqlBuilder.Append(" AND AuspraegungID = ")
                sqlBuilder.Append(AuspraegungsHandle)

            End If

            ' Both branches always build a statement, so this check only guards against an empty
            ' builder.
            If sqlBuilder.Length > 0 Then
                _mandant.MainDevice.GenericConnection.ExecuteNonQuery(sqlBuilder.ToString)
            End If

            ' After saving a header with status "S", other variants of the same article and
            ' characteristic that also hold "S" are set back to "G". This variant is then the only
            ' one with "S" for that article and characteristic.
            If Status = "S" Then
                sqlBuilder = New StringBuilder(512)
                sqlBuilder.Append("UPDATE KHKPpsRessourcenKopf")
                sqlBuilder.Append(" SET Status='G'")
                sqlBuilder.Append(" WHERE Mandant=")
                sqlBuilder.Append(_mandant.Id)
                sqlBuilder.Append(" AND Artikelnummer=")
                sqlBuilder.Append(SqlStrings.ToSqlString(_artikelnummer))
                sqlBuilder.Append(" AND AuspraegungID=")
                sqlBuilder.Append(AuspraegungsHandle)
                sqlBuilder.Append(" AND Variante<>")
                sqlBuilder.Append(SqlStrings.ToSqlString(_variante))
                sqlBuilder.Append(" AND Status='S'")
                _mandant.MainDevice.GenericConnection.ExecuteNonQuery(sqlBuilder.ToString)
            End If

            ' Any exception is recorded in Errors by the Catch and the function returns False.
            ' Save then also records error 5101.
            Return True

        Catch
            ' The error is recorded with its source, and the function returns the default False,
            ' which makes Save append 5101.
            _errors.AppendErrorWithSource(Err.Number, ErrorToString(), System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Positions are written in collection order and then the listed deletions run. The method
    ''' returns False on the first failed Write or on any exception.
    ''' </summary>
    Private Function SaveRessourcenPositionen() As Boolean
        Dim position As RessourcenPosition
        Dim textBuilder As StringBuilder
        Dim counter As Int16, positionenDeletedMax As Int16
        Dim positionHandle As Int32

        Try
            For counter = 0 To Positionen.Count - 1
                position = Positionen(counter)
                ' Positions with an empty type are skipped, as are non-AG positions without a
                ' resource number. AG positions are saved even without a number, because And binds
                ' tighter than Or here.
                If Not Info.IsNullOrEmpty(position.RessourceTyp) And _
                    (position.RessourceTyp <> "AG" And Not Info.IsNullOrEmpty(position.RessourceNummer) Or position.RessourceTyp = "AG") Then

                    ' For each material position, RessourcenTools.ZirkelbezugPruefen is asked
                    ' whether the resource number leads back to this article. A True result stops
                    ' the whole save.
                    If (position.RessourceTyp = "MA") AndAlso (RessourcenTools.ZirkelbezugPruefen(_mandant, Me.Artikelnummer, Me.AuspraegungsHandle, position.RessourceNummer, position.AuspraegungsHandle, position.Variante) = True) Then
                        ' This exception is caught and recorded below, so the method returns False
                        ' and Save also reports error 5102.
                        Throw New OfficeLineException(5104, My.Resources.FehlerArtikelZirkelbezugFormat(position.RessourceNummer))
                    End If

                    'Positionen speichern
                    If position.IsNew = False Then
                        ' The existence check is repeated because Save may have set IsNew before a
                        ' rollback or in an earlier call. Only a row that really exists leads to
                        ' an update.
                        position.IsNew = Not _mandant.MainDevice.Lookup.RowExists("BelPosID", "KHKPpsRessourcenPositionen", "Mandant = " & _mandant.Id & " AND BelPosID = " & position.BelegPositionsHandle)
                    End If

                    ' The header key is copied onto each saved position, so positions always
                    ' follow the header's current key.
                    position.Artikelnummer = _artikelnummer
                    position.Variante = _variante
                    position.AuspraegungKopfHandle = _auspraegungsHandle

                    ' Position numbers come from the collection index, not from a running count of
                    ' saved rows. For example, if the entry at index 1 is skipped, the saved
                    ' positions are numbered 1 and 3.
                    position.Position = counter + 1

                    If position.IsNew Or position.IsDirty Then
                        ' Only new or dirty positions are written. A failed Write returns False at
                        ' once, and Save's rollback undoes the positions already written.
                        If Not position.Write() Then Exit Function
                    End If
                End If
            Next

            ' Deletions run only when a list is present. Each entry removes one position row of
            ' this client by BelPosID, independent of the header key.
            If _positionenDeleted <> String.Empty Then
                positionenDeletedMax = Expression.Count(_positionenDeleted)
                For counter = 1 To positionenDeletedMax
                    ' Each entry parsed at the 1-based counter is converted to an Int32 handle.
                    ' The conversion result is used as the BelPosID for the DELETE.
                    positionHandle = ConversionHelper.ToInt32(Expression.Parse(_positionenDeleted, counter, String.Empty))

                    textBuilder = New StringBuilder(64)
                    textBuilder.Append("DELETE FROM KHKPpsRessourcenPositionen WHERE Mandant=")
                    textBuilder.Append(_mandant.Id)
                    textBuilder.Append(" AND BelPosID=")
                    textBuilder.Append(positionHandle)
                    _mandant.MainDevice.GenericConnection.ExecuteNonQuery(textBuilder.ToString, True)
                Next
            End If

            ' True is reached only after every write and delete succeeded.
            Return True

        Catch
            ' Exceptions, including the circular reference check, are recorded here. The function
            ' then returns False, and Save appends 5102.
            _errors.AppendErrorWithSource(Err.Number, ErrorToString(), System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

#End Region

End Class
