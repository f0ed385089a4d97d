Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data.Schema

Namespace Interop71
''' <summary>
''' DefaultMember names Value, so late-bound callers can index the object directly, as in
''' rs("Name").
''' </summary>
<ClassInterface(ClassInterfaceType.None), DefaultMember("Value"), _
ComDefaultInterface(GetType(OLSysIInterop71._GenericRecordset)), _
ProgId("OLSysIInterop71.GenericRecordset"), _
Guid("d8aa44f6-7bee-4d78-9095-780c62da730c")> _
Public Class GenericRecordset
    Implements OLSysIInterop71.GenericRecordset

    Private _realRecordset As Data.GenericRecordset

#Region "Contructors"

    ''' <summary>
    ''' Friend, so recordsets are created only inside this assembly, never from COM.
    ''' </summary>
    Friend Sub New(ByVal realRecordset As Data.GenericRecordset)
        Me._realRecordset = realRecordset
    End Sub

#End Region

    ''' <summary>
    ''' Schliesst den Recordset, hebt die Verbindung zur Datenquelle auf.
    ''' </summary>
    ''' <remarks>Den Recordset unbedingt wieder schliessen, sonst wird nicht alles rückgängig gemacht.</remarks>
    Public Sub CloseRs() Implements OLSysIInterop71._GenericRecordset.CloseRs
        Me._realRecordset.Close()
    End Sub

    ''' <summary>
    ''' Verschiebt die CurrentRow auf den ersten Datensatz.
    ''' </summary>
    Public Sub MoveFirst() Implements OLSysIInterop71._GenericRecordset.MoveFirst
        Me._realRecordset.MoveFirst()
    End Sub

    ''' <summary>
    ''' Verschiebt die CurrentRow auf den letzten Datensatz.
    ''' </summary>
    Public Sub MoveLast() Implements OLSysIInterop71._GenericRecordset.MoveLast
        Me._realRecordset.MoveLast()
    End Sub

    ''' <summary>
    ''' Verschiebt die CurrentRow auf den nächsten Datensatz.
    ''' </summary>
    Public Sub MoveNext() Implements OLSysIInterop71._GenericRecordset.MoveNext
        Me._realRecordset.MoveNext()
    End Sub

    ''' <summary>
    ''' Verschiebt die CurrentRow auf den vorangehenden Datensatz.
    ''' </summary>
    Public Sub MovePrevious() Implements OLSysIInterop71._GenericRecordset.MovePrevious
        Me._realRecordset.MovePrevious()
    End Sub

    ''' <summary>
    ''' Verschiebt die CurrentRow. Eine genaue Funktionsbeschreibung ist bei der Delphi-Klasse "TDBDataset" zu finden.
    ''' </summary>
    ''' <param name="lNbOfRecords">Anzahl Schritte</param>
    ''' <param name="lStartingPoint">Optionale Angabe, die Startposition. Kann auch relativ angegeben werden.</param>
    Public Sub Move(ByVal lNbOfRecords As Integer, Optional ByVal lStartingPoint As OLSysIInterop71.GenericRecordsetBookmarkEnum = OLSysIInterop71.GenericRecordsetBookmarkEnum.Current) Implements OLSysIInterop71._GenericRecordset.Move
        ' The starting point enum is passed straight through. If it is left out, the move is
        ' relative to the current row.
        Me._realRecordset.Move(lNbOfRecords, lStartingPoint)
    End Sub

    ''' <summary>
    ''' Fügt einen leeren Datensatz am Ende der Dataset ein.<br></br>
    ''' Die CurrentRow zeigt auf diese Zeile, nach dem Aufruf von <b>Update</b> werden die Daten übertragen.
    ''' </summary>
    Public Sub AddNew() Implements OLSysIInterop71._GenericRecordset.AddNew
        Me._realRecordset.AddNew()
    End Sub

    ''' <summary>
    ''' Aktualisiert die Werte der CurrentRow in der DataSet. Das Dataset muss auf jeden Fall geöffnet bleiben.<br></br>
    ''' Nach einem Update wird auch der Timestamp aktualisiert und mit allen anderen Applikationen synchronisiert.
    ''' </summary>
    Public Sub Update() Implements OLSysIInterop71._GenericRecordset.Update
        Me._realRecordset.Update()
    End Sub

    ''' <summary>
    ''' Löscht die CurrentRow <b>unabhängig</b> von einer transaktion. Einmal löschen immer löschen.
    ''' </summary>
    Public Sub Delete() Implements OLSysIInterop71._GenericRecordset.Delete
        Me._realRecordset.Delete()
    End Sub

    ''' <summary>
    ''' Diese Methode decatuviert rückgängig alle Änderungen, die ab dem letzten AddNew oder Edit noch nicht durch |Update|
    ''' gesichert wurden. Die CurrentRow wird wieder auf den Zustand zurückgebracht, den Sie hatte, bevor das letzte
    ''' AddNew oder Edit aufgerufen wurde.
    ''' </summary>
    Public Sub CancelUpdate() Implements OLSysIInterop71._GenericRecordset.CancelUpdate
        Me._realRecordset.CancelUpdate()
    End Sub

    ''' <summary>
    ''' Wird angehakt und <b>true</b> zurückgegeben, sobald die <b>letzte</b> Zeile der DataSet verlassen wird.
    ''' <b>Nicht</b> zu verwechseln mit <b>LastRow</b>.
    ''' </summary>
    Public ReadOnly Property EOF() As Boolean Implements OLSysIInterop71._GenericRecordset.EOF
        Get
            Return Me._realRecordset.EOF
        End Get
    End Property

    ''' <summary>
    ''' Wird true zurückgegeben sobald die <b>Erste</b> Datenzeile der DataSet verlassen wird.
    ''' <b>Nicht</b> zu verwechseln mit <b>FirstRow</b>.
    ''' </summary>
    Public ReadOnly Property BOF() As Boolean Implements OLSysIInterop71._GenericRecordset.BOF
        Get
            Return Me._realRecordset.BOF
        End Get
    End Property

    ''' <summary>
    ''' Gibt die Anzahl Zeilen der DataSet zurück
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer Implements OLSysIInterop71._GenericRecordset.RecordCount
        Get
            Return Me._realRecordset.RecordCount
        End Get
    End Property

    ''' <summary>
    ''' Gibt die Anzahl Felder des Datensatzes zurück
    ''' </summary>
    Public ReadOnly Property FieldCount() As Integer Implements OLSysIInterop71._GenericRecordset.FieldCount
        Get
            Return Me._realRecordset.FieldCount
        End Get
    End Property

    ''' <summary>
    ''' Schreibt oder liest ein Feld der DataSet von der CurrentRow
    ''' </summary>
    Public Property Value(ByVal index As Object) As Object Implements OLSysIInterop71._GenericRecordset.Value
        Get
            If TypeOf index Is String Then
                ' Unlike the other wrappers, column names here do not go through HandleString.
                Return Me._realRecordset(CStr(index))
            Else
                ' The position is passed on unchanged, unlike DataReader, which subtracts 1. For
                ' example, Value(1) here reaches the wrapped indexer as 1, while
                ' DataReader.value(1) reads ordinal 0.
                Return Me._realRecordset(CInt(index))
            End If
        End Get
        Set(ByVal value As Object)
            If TypeOf index Is String Then
                Me._realRecordset(CStr(index)) = value
            Else
                Me._realRecordset(CInt(index)) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gibt eine Liste von Feldern zurück. Eignet sich um einen Durchlauf durchzuführen
    ''' </summary>
    Public ReadOnly Property colFields() As OLSysIInterop71.GenericColumnCollection Implements OLSysIInterop71._GenericRecordset.colFields
        Get
            Dim arrColumnInfo() As ColumnInfo = Me._realRecordset.GetColumnInfo()
            ' If there is no column info, COM receives Nothing, not an empty collection. An empty
            ' array still gives an empty collection.
            If Me._realRecordset Is Nothing OrElse arrColumnInfo Is Nothing Then
                Return Nothing
            End If
            ' A new collection is built on every read of colFields. Loops should read it once and
            ' reuse the result.
            Dim clnColumnInfo As New Data.Schema.ColumnInfoCollection

            Dim itm As ColumnInfo
            For Each itm In arrColumnInfo
                clnColumnInfo.Add(itm)
            Next
            Return New GenericColumnCollection(clnColumnInfo)
        End Get
    End Property

    ''' <summary>Wird nicht implementiert.</summary>
    Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._GenericRecordset.vntUniversal71
        Select Case lFunction
            Case Else
                ' Raises error 5 for any lFunction. The Return below is never reached.
                Err.Raise(5, "OLSysIInterop71.GenericRecordSet(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

End Class
End Namespace
