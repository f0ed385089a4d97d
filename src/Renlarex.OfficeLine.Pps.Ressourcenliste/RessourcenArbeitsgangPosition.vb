' Holds one resource entry of a work step position and stores it in KHKPpsRessourcenAGPositionen.
' Read fills the object from a recordset and copies each tracked value into a matching *Load
' field. IsDirty compares current values against those snapshots, and Reset sets both sides to the
' same defaults. SetRessource looks up the referenced workplace, capacity group or employee by
' RessourceTypAG and copies its matchcode, Leistungsgrad, waiting time and matching user-defined
' fields. Write then issues an INSERT when IsNew is set, otherwise an UPDATE keyed by Mandant and
' BelAGPosID, and needs a Mandant and a non-empty RessourceNummerAG.
Imports Renlarex.Core
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Pps.Tool.Konstanten
Imports Renlarex.OfficeLine.Shared


''' <summary>
''' Resource number, matchcode and resource type are reached through the base class properties
''' RessourceNummerAG, RessourceMatchcodeAG and RessourceTypAG, while this class keeps the
''' position-specific values and their load snapshots.
''' </summary>
Public Class RessourcenArbeitsgangPosition
    Inherits ArbeitsgangPositionBase

#Region "Membervariable"
    ''' <summary>
    ''' Key of the row. Write uses it as a column value on INSERT and in the WHERE clause on UPDATE,
    ''' so it must be set before an update.
    ''' </summary>
    Private _belegArbeitsgangPositionsHandle As Int32
    Private _belegPositionsHandle As Int32
    Private _position As Int32

    Private _dimensionsText As String
    Private _leistungsgrad As Decimal
    Private _wartezeitText As String

    ''' <summary>
    ''' Write does not store this field; the Wartezeit column is recomputed from _wartezeitText on
    ''' every insert and update.
    ''' </summary>
    Private _wartezeit As Decimal

    ''' <summary>
    ''' Only Reset assigns it (-1), and IsDirty compares it with its snapshot; no property exposes
    ''' it.
    ''' </summary>
    Private _positionExtern As Int32

    Private _isNew As Boolean
    Private _isDirty As Boolean

#Region "Loadvariables"

    ''' <summary>
    ''' Snapshot fields: Read and Reset copy the current values into them, and IsDirty reports a
    ''' change as soon as any current value differs from its snapshot.
    ''' </summary>
    Private _leistungsgradLoad As Decimal
    Private _wartezeitLoad As Decimal

    Private _belegArbeitsgangPositionsHandleLoad As Int32
    Private _belegPositionsHandleLoad As Int32
    Private _positionLoad As Int32
    Private _positionExternLoad As Int32

    Private _dimensionsTextLoad As String

    Private _matchcodeAgLoad As String
    Private _ressourceNummerAgLoad As String
    Private _ressourceTypAgLoad As RessourcenListeTypKapazitaetsstellenArten

    Private _wartezeitTextLoad As String
#End Region

    ''' <summary>
    ''' Created lazily by the UserProperties getter, so code that reads this field directly may see
    ''' Nothing.
    ''' </summary>
    Private _userProperties As UserDefinedFieldCollection

#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Gibt bzw. setzt die Daten als geändert.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            ' An explicit IsDirty = True wins regardless of the snapshots. Setting False only
            ' clears the flag and still leaves the field comparison below in effect.
            If _isDirty Then
                Return True
            End If
            ' Only the listed fields are compared; user-defined field values never make the object
            ' dirty. Example: after Read with Leistungsgrad 100, setting Leistungsgrad to 90 makes
            ' this return True until the snapshot is refreshed by Read or Reset.
            If _leistungsgrad <> _leistungsgradLoad _
                Or _wartezeit <> _wartezeitLoad _
                Or _belegArbeitsgangPositionsHandle <> _belegArbeitsgangPositionsHandleLoad _
                Or _belegPositionsHandle <> _belegPositionsHandleLoad _
                Or _position <> _positionLoad _
                Or _positionExtern <> _positionExternLoad _
                Or _dimensionsText <> _dimensionsTextLoad _
                Or Me.RessourceMatchcodeAG <> _matchcodeAgLoad _
                Or Me.RessourceNummerAG <> _ressourceNummerAgLoad _
                Or Me.RessourceTypAG <> _ressourceTypAgLoad _
                Or _wartezeitText <> _wartezeitTextLoad Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            _isDirty = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt die Daten als neu.
    ''' </summary>
    Public Property IsNew() As Boolean
        Get
            Return _isNew
        End Get
        Set(ByVal Value As Boolean)
            _isNew = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die BelegPositionsart des AGPositionstyps zurück.
    ''' </summary>
    Public ReadOnly Property PositionTyp() As Int16
        Get
            ' Maps each of the three resource types to its own position type code (80, 81, 82).
            Select Case Me.RessourceTypAG
                Case RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz
                    Return 80
                Case RessourcenListeTypKapazitaetsstellenArten.Kapazitätsgruppe
                    Return 81
                Case RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter
                    Return 82
            End Select
        End Get
    End Property

    Public Property UserProperties() As UserDefinedFieldCollection
        Get
            ' Each instance gets its own clone of the field definitions for the
            ' "RessourcenAgPosition" class, so values set here do not leak into the manager's
            ' shared collection. Without a Mandant the getter returns Nothing.
            If _userProperties Is Nothing And Mandant IsNot Nothing Then
                _userProperties = Me.Mandant.UserDefinedFieldManager.GetUserDefinedFields("RessourcenAgPosition").Clone()
            End If
            Return _userProperties
        End Get
        Set(value As UserDefinedFieldCollection)
            ' Assigns the given collection by reference; CopyValues passes a clone so two
            ' positions do not share one collection.
            _userProperties = Nothing
            _userProperties = value
        End Set
    End Property

    Default Public Property UserDefinedProperty(ByVal name As String) As Object
        Get
            ' A name with no defined field yields DBNull.Value instead of an exception, matching
            ' how unset database values look.
            If Me.UserProperties.Contains(name) Then
                Return Me.UserProperties.Item(name).Value
            End If
            Return System.DBNull.Value
        End Get
        Set(value As Object)
            ' Writing to an undefined name is silently ignored; no field is created.
            If Me.UserProperties.Contains(name) Then
                Me.UserProperties.Item(name).Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt den Sperrschlüssel dieser Arbeitsgangposition.
    ''' </summary>
    Public Property BelegArbeitsgangPositionsHandle() As Int32
        Get
            ' Key of this row in KHKPpsRessourcenAGPositionen, used by Write to target the UPDATE.
            Return _belegArbeitsgangPositionsHandle
        End Get
        Set(ByVal value As Int32)
            _belegArbeitsgangPositionsHandle = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt die Positionsnummer des Arbeitsganges innerhalb des Belegarbeitsganges.
    ''' </summary>
    Public Property Position() As Int32
        Get
            Return _position
        End Get
        Set(ByVal value As Int32)
            _position = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt den Positionsschlüssel des Belegarbeitsganges.
    ''' </summary>
    Public Property BelegPositionsHandle() As Int32
        Get
            Return _belegPositionsHandle
        End Get
        Set(ByVal value As Int32)
            _belegPositionsHandle = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt die Dimensionsangaben des Arbeitsganges.
    ''' </summary>
    Public Property DimensionsText() As String
        Get
            Return _dimensionsText
        End Get
        Set(ByVal value As String)
            _dimensionsText = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt den Leistungsgrad des Arbeitsganges.
    ''' </summary>
    Public Property Leistungsgrad() As Decimal
        Get
            Return _leistungsgrad
        End Get
        Set(ByVal value As Decimal)
            _leistungsgrad = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt die Wartezeitangabe als Text.
    ''' </summary>
    Public Property WartezeitText() As String
        Get
            Return _wartezeitText
        End Get
        Set(ByVal value As String)
            _wartezeitText = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt bzw. setzt die Wartezeit des Arbeitsganges.
    ''' </summary>
    Public Property Wartezeit() As Decimal
        Get
            Return _wartezeit
        End Get
        Set(ByVal value As Decimal)
            _wartezeit = value
        End Set
    End Property

#End Region

#Region "Konstrukor"
    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <param name="mandant">Das Mandantenobjekt für den Zugriff auf die Datenbank</param>
    Public Sub New(ByVal mandant As Mandant)
        ' String fields and their snapshots start empty so a new object compares equal in IsDirty.
        ' Leistungsgrad stays 0 here, while Reset sets it to 100.
        MyBase.New(mandant)

        _dimensionsText = String.Empty
        _wartezeitText = String.Empty
        _dimensionsTextLoad = String.Empty

        _matchcodeAgLoad = String.Empty
        _ressourceNummerAgLoad = String.Empty
        _wartezeitTextLoad = String.Empty
    End Sub

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Setzt dieses Objekte wieder zurück.
    ''' </summary>
    Public Function Reset() As Boolean

        ' Dropping the collection makes the next UserProperties access build a fresh clone from
        ' the definitions, discarding all user-defined values.
        _userProperties = Nothing
        _belegArbeitsgangPositionsHandle = 0
        _belegPositionsHandle = 0
        _position = 0

        Me.RessourceNummerAG = String.Empty
        Me.RessourceMatchcodeAG = String.Empty
        Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz

        _dimensionsText = String.Empty
        ' Current values and snapshots get the same defaults (Leistungsgrad 100, Wartezeit 0,
        ' _positionExtern -1), so IsDirty is False right after Reset.
        _leistungsgrad = 100
        _wartezeitText = String.Empty
        _wartezeit = 0
        _positionExtern = -1

        _isNew = False
        _isDirty = False


        ' These must mirror the defaults above; any difference would make a freshly reset object
        ' report IsDirty = True.
        _leistungsgradLoad = 100
        _wartezeitLoad = 0

        _belegArbeitsgangPositionsHandleLoad = 0
        _belegPositionsHandleLoad = 0
        _positionLoad = 0
        _positionExternLoad = -1

        _dimensionsTextLoad = String.Empty

        _matchcodeAgLoad = String.Empty
        _ressourceNummerAgLoad = String.Empty
        _ressourceTypAgLoad = RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz

        _wartezeitTextLoad = String.Empty

        Return True
    End Function

    ''' <summary>
    ''' Kopie die Daten von einem Arbeitsgang in diesen.
    ''' </summary>
    ''' <param name="arbeitsgangPosition">Der zu kopierende Arbeitsgang.</param>
    Public Sub CopyValues(ByVal arbeitsgangPosition As RessourcenArbeitsgangPosition)

        ' Copies content only. Both handles, IsNew, IsDirty, _positionExtern and the load
        ' snapshots of this object stay as they are, so the copy can be dirty against its own
        ' snapshots.
        If arbeitsgangPosition Is Nothing Then
            Throw New ArgumentNullException("arbeitsgangPosition")
        End If

        _position = arbeitsgangPosition.Position

        Me.RessourceNummerAG = arbeitsgangPosition.RessourceNummerAG
        Me.RessourceTypAG = arbeitsgangPosition.RessourceTypAG
        Me.RessourceMatchcodeAG = arbeitsgangPosition.RessourceMatchcodeAG

        _dimensionsText = arbeitsgangPosition.DimensionsText
        _leistungsgrad = arbeitsgangPosition.Leistungsgrad
        _wartezeitText = arbeitsgangPosition.WartezeitText
        _wartezeit = arbeitsgangPosition.Wartezeit

        ' Cloning gives the target its own user-defined values; if the source has none, the target
        ' keeps its existing collection.
        If arbeitsgangPosition.UserProperties IsNot Nothing Then
            Me.UserProperties = arbeitsgangPosition.UserProperties.Clone()
        End If
    End Sub

    ''' <summary>
    ''' Setzt die Ressource an der Arbeitsgangposition.
    ''' </summary>
    Public Function SetRessource() As Boolean
        ' With no resource number nothing is looked up and the result is False. Otherwise the
        ' result comes from the lookup for the current RessourceTypAG.
        If RessourceNummerAg = String.Empty Then
            Return Nothing
        End If
        ' Each branch queries a different table by RessourceNummerAG and overwrites matchcode and
        ' user-defined fields; only the workplace and employee branches also change Leistungsgrad.
        Select Case Me.RessourceTypAG
            Case RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz
                Return SetRessourceArbeitsplatz()

            Case RessourcenListeTypKapazitaetsstellenArten.Kapazitätsgruppe
                Return SetRessourceKapazitaetsgruppe()

            Case RessourcenListeTypKapazitaetsstellenArten.Mitarbeiter
                Return SetRessourceMitarbeiter()
        End Select

    End Function


    ''' <summary>
    ''' Lädt die Daten aus dem Recordset.
    ''' </summary>
    ''' <param name="arbeitsgangPositionenReader">Der Reader mit der Position.</param>
    Friend Function Read(ByVal arbeitsgangPositionenReader As IGenericRecordset) As Boolean

        ' Every column is optional. A missing column leaves the current value in place, and the
        ' snapshot on the next line still takes that value, so the field counts as unchanged.
        If arbeitsgangPositionenReader.Contains("BelAGPosID") Then
            _belegArbeitsgangPositionsHandle = arbeitsgangPositionenReader.GetInt32("BelAGPosID")
        End If
        _belegArbeitsgangPositionsHandleLoad = _belegArbeitsgangPositionsHandle

        If arbeitsgangPositionenReader.Contains("BelPosID") Then
            _belegPositionsHandle = arbeitsgangPositionenReader.GetInt32("BelPosID")
        End If
        _belegPositionsHandleLoad = _belegPositionsHandle

        If arbeitsgangPositionenReader.Contains("Position") Then
            ' The column is read as Int16 and widened into the Int32 field.
            _position = arbeitsgangPositionenReader.GetInt16("Position")
        End If
        _positionLoad = _position

        ' The type is read before Leistungsgrad because the Leistungsgrad default below depends on
        ' it.
        If arbeitsgangPositionenReader.Contains("RessourcetypAg") Then
            Me.RessourceTypAG = arbeitsgangPositionenReader.GetInt16("RessourceTypAg")
        End If
        _ressourceTypAgLoad = Me.RessourceTypAG

        If arbeitsgangPositionenReader.Contains("RessourcenummerAg") Then
            Me.RessourceNummerAG = arbeitsgangPositionenReader.GetString("RessourcenummerAg")
        End If
        _ressourceNummerAgLoad = Me.RessourceNummerAG

        If arbeitsgangPositionenReader.Contains("Matchcode") Then
            Me.RessourceMatchcodeAG = arbeitsgangPositionenReader.GetString("Matchcode")
        End If
        _matchcodeAgLoad = Me.RessourceMatchcodeAG

        If arbeitsgangPositionenReader.Contains("Dimensionstext") Then
            _dimensionsText = arbeitsgangPositionenReader.GetString("Dimensionstext")
        End If
        _dimensionsTextLoad = _dimensionsText

        If arbeitsgangPositionenReader.Contains("Leistungsgrad") Then
            Me.Leistungsgrad = arbeitsgangPositionenReader.GetDecimal("Leistungsgrad")
        End If

        ' A workplace with Leistungsgrad 0 or less is treated as 100. This happens before the
        ' snapshot, so the correction alone does not make the object dirty; other resource types
        ' keep a stored 0.
        If Me.RessourceTypAG = RessourcenListeTypKapazitaetsstellenArten.Arbeitsplatz AndAlso Me.Leistungsgrad <= 0 Then
            Me.Leistungsgrad = 100
        End If
        _leistungsgradLoad = Me.Leistungsgrad

        If arbeitsgangPositionenReader.Contains("Wartezeittext") Then
            _wartezeitText = arbeitsgangPositionenReader.GetString("Wartezeittext")
        End If
        _wartezeitTextLoad = _wartezeitText

        If arbeitsgangPositionenReader.Contains("Wartezeit") Then
            _wartezeit = arbeitsgangPositionenReader.GetDecimal("Wartezeit")
        End If
        _wartezeitLoad = _wartezeit

        ' Accessing UserProperties here creates the collection if needed. Each user-defined field
        ' is then filled from the reader column with the same name, and fields without a column
        ' keep their values.
        Dim userProp As UserDefinedField
        For Each userProp In Me.UserProperties
            If arbeitsgangPositionenReader.Contains(userProp.Name) Then
                userProp.Value = arbeitsgangPositionenReader.Item(userProp.Name)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Schreibt die Daten in die Datenbank.
    ''' </summary>
    Friend Function Write() As Boolean
        Dim sSql As System.Text.StringBuilder
        Dim sSqlValues As System.Text.StringBuilder
        Dim userProp As UserDefinedField

        Dim sSqlOld As String = String.Empty

        Try
            ' Both checks return False without touching the database.
            If Me.Mandant Is Nothing Then
                Return False
            End If

            If Tools.Info.IsNullOrEmpty(Me.RessourceNummerAG) Then
                Return False
            End If

            ' IsNew decides between INSERT and UPDATE; Write does not change IsNew or the
            ' snapshots, so the caller must update them after a successful insert.
            If Me.IsNew Then
                sSql = New System.Text.StringBuilder(512)
                sSqlValues = New System.Text.StringBuilder(128)

                sSql.Append("INSERT INTO KHKPpsRessourcenAGPositionen(Mandant,BelAgPosID,BelPosID,Position,RessourcetypAg,RessourcenummerAg,Matchcode,Dimensionstext,Wartezeittext,Wartezeit,Leistungsgrad")
                sSqlValues.Append(" VALUES(")
                sSqlValues.Append(Me.Mandant.Id)
                sSqlValues.Append(", ")
                sSqlValues.Append(_belegArbeitsgangPositionsHandle)
                sSqlValues.Append(", ")
                sSqlValues.Append(_belegPositionsHandle)
                sSqlValues.Append(", ")
                sSqlValues.Append(_position)
                sSqlValues.Append(", ")
                sSqlValues.Append(Tools.ConversionHelper.ToInt16(Me.RessourceTypAG))
                sSqlValues.Append(", ")
                sSqlValues.Append(Tools.SqlStrings.ToSqlString(Me.RessourceNummerAG))
                sSqlValues.Append(", ")
                sSqlValues.Append(Tools.SqlStrings.ToSqlString(Me.RessourceMatchcodeAG))
                sSqlValues.Append(", ")
                sSqlValues.Append(Tools.SqlStrings.ToSqlString(_dimensionsText))
                sSqlValues.Append(", ")
                sSqlValues.Append(Tools.SqlStrings.ToSqlString(_wartezeitText))
                sSqlValues.Append(", ")
                ' The stored Wartezeit is derived from the waiting-time text, not taken from
                ' _wartezeit. Str formats with a period as decimal separator regardless of
                ' culture, which keeps the numeric literal valid SQL.
                sSqlValues.Append(Str(Tools.ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_wartezeitText, Me.Mandant, False, False))))
                sSqlValues.Append(", ")
                sSqlValues.Append(Str(Me.Leistungsgrad))


                ' Each user-defined field adds one column name to sSql and exactly one value to
                ' sSqlValues, keeping the column list and VALUES list the same length.
                For Each userProp In Me.UserProperties
                    sSql.Append(", ")
                    sSql.Append(userProp.Name)

                    ' Snapshot of the VALUES text before this field, used below to detect that no
                    ' branch appended a value.
                    sSqlOld = sSqlValues.ToString()

                    ' Nothing and DBNull both become SQL NULL.
                    If userProp.Value Is Nothing OrElse Convert.IsDBNull(userProp.Value) Then
                        sSqlValues.Append(",NULL")
                    Else

                        Select Case userProp.Typ
                            Case UserDefinedFieldType.Boolean, UserDefinedFieldType.JaNein
                                sSqlValues.Append(",")
                                sSqlValues.Append(Tools.ConversionHelper.ToInt16(userProp.Value))
                                ' On insert the converted number is written back into the field,
                                ' so after Write it holds an Int16 or Int32 rather than the
                                ' original Boolean or other type. The UPDATE branch does not do
                                ' this.
                                userProp.Value = Tools.ConversionHelper.ToInt16(userProp.Value)
                            Case UserDefinedFieldType.Language, UserDefinedFieldType.Int16
                                sSqlValues.Append(",")
                                sSqlValues.Append(Tools.ConversionHelper.ToInt16(userProp.Value))
                                userProp.Value = Tools.ConversionHelper.ToInt16(userProp.Value)
                            Case UserDefinedFieldType.Int32
                                sSqlValues.Append(",")
                                sSqlValues.Append(Tools.ConversionHelper.ToInt32(userProp.Value))
                                userProp.Value = Tools.ConversionHelper.ToInt32(userProp.Value)
                            Case UserDefinedFieldType.Decimal
                                sSqlValues.Append(",")
                                sSqlValues.Append(Str(userProp.Value))
                            Case UserDefinedFieldType.DateTime
                                ' A value that is not a valid date is stored as NULL instead of
                                ' failing the statement.
                                If Tools.DateTimeHelper.IsValidDate(userProp.Value) Then
                                    sSqlValues.Append(",")
                                    sSqlValues.Append(Tools.DateTimeHelper.DateToAdo(Tools.ConversionHelper.ToDateTime(userProp.Value)))
                                Else
                                    sSqlValues.Append(",NULL")
                                End If
                            Case UserDefinedFieldType.String, UserDefinedFieldType.ShortString, UserDefinedFieldType.MediumString, UserDefinedFieldType.LongString
                                sSqlValues.Append(",")
                                sSqlValues.Append(Tools.SqlStrings.ToSqlString(userProp.Value))
                        End Select
                    End If

                    ' If the field type matched no Case, nothing was appended; adding NULL keeps
                    ' the value count aligned with the column count. Example: for a field of an
                    ' unlisted type, the column is named and ",NULL" is its value.
                    If sSqlOld = sSqlValues.ToString() Then
                        sSqlValues.Append(",NULL")
                    End If
                Next

                ' sSql ends as "INSERT INTO ...(columns)" followed directly by " VALUES(...)".
                sSql.Append(")")
                sSqlValues.Append(")")
                sSql.Append(sSqlValues.ToString())
            Else
                sSql = New System.Text.StringBuilder(512)

                ' Every stored column except the keys is rewritten, whether or not IsDirty reports
                ' a change.
                sSql.Append("UPDATE KHKPpsRessourcenAGPositionen SET Position = ")
                sSql.Append(_position)
                sSql.Append(",Ressourcetypag = ")
                sSql.Append(Tools.ConversionHelper.ToInt16(Me.RessourceTypAG))
                sSql.Append(",Ressourcenummerag = ")
                sSql.Append(Tools.SqlStrings.ToSqlString(Me.RessourceNummerAG))
                sSql.Append(",Matchcode = ")
                sSql.Append(Tools.SqlStrings.ToSqlString(Me.RessourceMatchcodeAG))
                sSql.Append(",Dimensionstext = ")
                sSql.Append(Tools.SqlStrings.ToSqlString(_dimensionsText))
                sSql.Append(",Wartezeittext = ")
                sSql.Append(Tools.SqlStrings.ToSqlString(_wartezeitText))
                sSql.Append(",Wartezeit = ")
                ' As in the INSERT, the Wartezeit column is recomputed from the waiting-time text.
                sSql.Append(Str(Tools.ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(_wartezeitText, Me.Mandant, False, False))))
                sSql.Append(",Leistungsgrad = ")
                sSql.Append(Str(Me.Leistungsgrad))

                For Each userProp In Me.UserProperties

                    sSql.Append(",")
                    sSql.Append(userProp.Name)
                    sSql.Append("=")

                    ' Snapshot taken after "Name=" is appended, so an unmatched field type is
                    ' detected below and gets NULL instead of leaving "Name=" without a value.
                    sSqlOld = sSql.ToString()

                    If userProp.Value Is Nothing OrElse Convert.IsDBNull(userProp.Value) Then
                        sSql.Append("NULL")
                    Else

                        Select Case userProp.Typ
                            Case UserDefinedFieldType.Boolean, UserDefinedFieldType.JaNein
                                sSql.Append(Tools.ConversionHelper.ToInt16(userProp.Value))
                            Case UserDefinedFieldType.Language, UserDefinedFieldType.Int16
                                sSql.Append(Tools.ConversionHelper.ToInt16(userProp.Value))
                            Case UserDefinedFieldType.Int32
                                sSql.Append(Tools.ConversionHelper.ToInt32(userProp.Value))
                            Case UserDefinedFieldType.Decimal
                                sSql.Append(Str(userProp.Value))
                            Case UserDefinedFieldType.DateTime
                                If Tools.DateTimeHelper.IsValidDate(userProp.Value) Then
                                    sSql.Append(Tools.DateTimeHelper.DateToAdo(Tools.ConversionHelper.ToDateTime(userProp.Value)))
                                Else
                                    sSql.Append("NULL")
                                End If
                            Case UserDefinedFieldType.String, UserDefinedFieldType.ShortString, UserDefinedFieldType.MediumString, UserDefinedFieldType.LongString
                                sSql.Append(Tools.SqlStrings.ToSqlString(userProp.Value))
                        End Select
                    End If
                    If sSqlOld = sSql.ToString() Then
                        sSql.Append("NULL")
                    End If
                Next
                ' The row is addressed by Mandant and BelAGPosID; Position and BelPosID play no
                ' part in the match, and BelPosID is not updated.
                sSql.Append(" WHERE Mandant = ")
                sSql.Append(Me.Mandant.Id)
                sSql.Append(" AND BelAGPosID = ")
                sSql.Append(_belegArbeitsgangPositionsHandle)
            End If

            ' The statement runs on the Mandant's main device connection, which must be a
            ' GenericDevice.
            DirectCast(Me.Mandant.MainDevice, GenericDevice).GenericConnection.ExecuteNonQuery(sSql.ToString())
            Return True

        Catch
            ' Any failure, including building the SQL or converting a value, is replaced by an
            ' OfficeLineException with a fixed resource message; the original exception is not
            ' passed on.
            Throw New OfficeLineException(My.Resources.FehlerSchreibenArbeitsgangPosition)
        End Try
    End Function

#Region "RessourceXYZ"

    ''' <summary>
    ''' Setzt das AG-Ressource mit dem Arbeitsplatz.
    ''' </summary>
    Private Function SetRessourceArbeitsplatz() As Boolean
        Dim sSql As String = String.Empty

        Try

            ' Reads the workplace row matching the resource number with ReadUncommitted, so
            ' uncommitted changes of other sessions can be seen.
            sSql = "SELECT * FROM KHKPpsArbeitsplaetze WITH(ReadUncommitted) WHERE Mandant=" & Me.Mandant.Id & " AND Arbeitsplatznummer = " & Tools.SqlStrings.ToSqlString(Me.RessourceNummerAG)
            Using rs As IGenericRecordset = DirectCast(Me.Mandant.MainDevice, GenericDevice).GenericConnection.OpenRecordset(sSql, True)
                If Not rs.EOF Then

                    ' User-defined fields of the "Arbeitsplatz" class whose names also exist on
                    ' this position are copied from the workplace row.
                    Me.SetUserProperties("Arbeitsplatz", rs)

                    Me.RessourceMatchcodeAG = rs.GetString("Matchcode")

                    Me.Leistungsgrad = rs.GetDecimal("Leistungsgrad")
                    ' A workplace Leistungsgrad of 0 or less becomes 100, the same rule Read
                    ' applies.
                    If Me.Leistungsgrad <= 0 Then
                        Me.Leistungsgrad = 100
                    End If

                    Me.WartezeitText = rs.GetString("Wartezeittext")
                    ' Wartezeit is recalculated from the text with the same conversion Write uses,
                    ' so both stay consistent.
                    Me.Wartezeit = Tools.ConversionHelper.ToDecimal(ZeitKonvertierung.TextToTime(Me.WartezeitText, Me.Mandant, False, False))
                End If
            End Using

            ' A missing workplace row changes nothing and still returns True.
            Return True
        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenArbeitsplatz)
        End Try
    End Function

    ''' <summary>
    ''' Setzt die AG-Ressource mit der Kapazitätsgruppe.
    ''' </summary>
    Private Function SetRessourceKapazitaetsgruppe() As Boolean
        Dim sSql As String = String.Empty
        Try

            sSql = "SELECT * FROM KHKPpsKapgruppen WITH(ReadUncommitted) WHERE Mandant=" & Me.Mandant.Id & " AND KapGruppe = " & Tools.SqlStrings.ToSqlString(Me.RessourceNummerAG)
            Using rs As IGenericRecordset = DirectCast(Me.Mandant.MainDevice, GenericDevice).GenericConnection.OpenRecordset(sSql, True)
                If Not rs.EOF Then

                    ' The user-defined field class is taken from RessourceTypAGToOLClass instead
                    ' of a fixed name as in the other two lookups.
                    Me.SetUserProperties(Me.RessourceTypAGToOLClass(), rs)

                    ' Only the matchcode and user-defined fields change; Leistungsgrad and waiting
                    ' time keep their previous values.
                    Me.RessourceMatchcodeAG = rs.GetString("Matchcode")

                End If
            End Using

            Return True
        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenKapazitaetsgruppe)
        End Try
    End Function

    ''' <summary>
    ''' Setzt die AG-Ressource mit dem Mitarbeiter.
    ''' </summary>
    Private Function SetRessourceMitarbeiter() As Boolean
        Dim sSql As String = String.Empty
        Try

            sSql = "SELECT * FROM KHKMitarbeiter WITH(ReadUncommitted) WHERE Mandant = " & Me.Mandant.Id & " AND Nummer = " & Tools.SqlStrings.ToSqlString(Me.RessourceNummerAG)
            Using rs As IGenericRecordset = DirectCast(Me.Mandant.MainDevice, GenericDevice).GenericConnection.OpenRecordset(sSql, True)
                If Not rs.EOF Then
                    Me.SetUserProperties("Mitarbeiter", rs)

                    Me.RessourceMatchcodeAG = rs.GetString("Matchcode")

                    ' An employee always gets Leistungsgrad 100, replacing any earlier value.
                    Me.Leistungsgrad = 100
                End If
            End Using

            Return True
        Catch
            Throw New OfficeLineException(My.Resources.FehlerSetzenRessourcenMitarbeiter)
        End Try
    End Function

    ''' <summary>
    ''' Setzt die Userdefined-Properties des AG-Positionsobjektes anhand des für diese Ressource relevanten übergebenen Objektnamens
    ''' </summary>
    ''' <param name="ressourceName">Klassenname der Userdef-Properties</param>
    ''' <param name="userPropertiesReader">Datenreader, aus dem die Werte des Ressourcedatensatzes gelesen werden müssen</param>
    Private Sub SetUserProperties(ByVal ressourceName As String, ByVal userPropertiesReader As IGenericRecordset)
        ' The definitions of the resource class only supply candidate names; values are written
        ' into this position's own collection.
        Dim userPropertiesRes As UserDefinedFieldCollection = Me.Mandant.UserDefinedFieldManager.GetUserDefinedFields(ressourceName)
        Dim userProp As UserDefinedField
        Dim userPropAgPos As UserDefinedField
        Dim userPropAgPosColl As UserDefinedFieldCollection = Me.UserProperties
        For Each userProp In userPropertiesRes
            ' A value is copied only when the name exists both as a user-defined field of this
            ' position and as a column in the reader, so differing field sets on the two classes
            ' are tolerated.
            If userPropAgPosColl.Contains(userProp.Name) And userPropertiesReader.Contains(userProp.Name) Then
                userPropAgPos = userPropAgPosColl.Item(userProp.Name)
                userPropAgPos.Value = userPropertiesReader.Item(userPropAgPos.Name)
            End If
        Next
    End Sub

#End Region

#End Region

End Class
