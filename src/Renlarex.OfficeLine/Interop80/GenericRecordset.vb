Imports System.Reflection
Imports System.Runtime.InteropServices
Imports OLSysIInterop80
Imports Renlarex.OfficeLine.Data.Schema

Namespace Interop80
    ''' <summary>
    ''' The fixed Guid and ProgId identify this class to COM. ClassInterfaceType.None with
    ''' ComDefaultInterface exposes only the _GenericRecordset interface. DefaultMember("Value")
    ''' lets a client write rs("Name") or rs(2) to reach a field.
    ''' </summary>
    <Guid("a5c57c22-5981-4ffb-875f-9c38e257de0a")>
    <ProgId("OLSysIInterop80.GenericRecordset")>
    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(OLSysIInterop80._GenericRecordset))>
    <DefaultMember("Value")>
    Public Class GenericRecordset
        Implements OLSysIInterop80.GenericRecordset

        ''' <summary>
        ''' This is the wrapped data-layer recordset, set once in the constructor. Every member
        ''' forwards to it, so all cursor state lives there: position, EOF/BOF and pending edits.
        ''' </summary>
        Private _realRecordset As Renlarex.OfficeLine.Data.GenericRecordset

        ''' <summary>
        ''' The constructor is Friend, so code outside this assembly cannot build a wrapper
        ''' directly.
        ''' </summary>
        Friend Sub New(realRecordset As Renlarex.OfficeLine.Data.GenericRecordset)
            _realRecordset = realRecordset
        End Sub

        ''' <summary>
        ''' The COM name CloseRs maps to the data layer's Close.
        ''' </summary>
        Public Sub CloseRs() Implements _GenericRecordset.CloseRs
            _realRecordset.Close()
        End Sub
        Public Sub MoveFirst() Implements _GenericRecordset.MoveFirst
            _realRecordset.MoveFirst()
        End Sub
        Public Sub MoveLast() Implements _GenericRecordset.MoveLast
            _realRecordset.MoveLast()
        End Sub
        Public Sub MoveNext() Implements _GenericRecordset.MoveNext
            _realRecordset.MoveNext()
        End Sub
        Public Sub MovePrevious() Implements _GenericRecordset.MovePrevious
            _realRecordset.MovePrevious()
        End Sub
        ''' <summary>
        ''' The COM bookmark enum is passed straight to the data layer's Move. The start defaults to
        ''' the current record.
        ''' </summary>
        Public Sub Move(lNbOfRecords As Integer, Optional lStartingPoint As OLSysIInterop80.GenericRecordsetBookmarkEnum = OLSysIInterop80.GenericRecordsetBookmarkEnum.Current) Implements _GenericRecordset.Move
            ' Only the count and the start point are forwarded. How a negative or zero count
            ' behaves is decided by the data layer.
            _realRecordset.Move(lNbOfRecords, lStartingPoint)
        End Sub
        ''' <summary>
        ''' The edit calls below keep no state of their own. Any required order, such as AddNew
        ''' before Update, is whatever the wrapped recordset enforces.
        ''' </summary>
        Public Sub AddNew() Implements _GenericRecordset.AddNew
            _realRecordset.AddNew()
        End Sub
        Public Sub Update() Implements _GenericRecordset.Update
            _realRecordset.Update()
        End Sub
        Public Sub Delete() Implements _GenericRecordset.Delete
            _realRecordset.Delete()
        End Sub
        Public Sub CancelUpdate() Implements _GenericRecordset.CancelUpdate
            _realRecordset.CancelUpdate()
        End Sub
        ''' <summary>
        ''' EOF and BOF are read live on each access, so they reflect the most recent Move call.
        ''' </summary>
        Public ReadOnly Property EOF() As Boolean Implements _GenericRecordset.EOF
            Get
                Return _realRecordset.EOF
            End Get
        End Property
        Public ReadOnly Property BOF() As Boolean Implements _GenericRecordset.BOF
            Get
                Return _realRecordset.BOF
            End Get
        End Property
        ''' <summary>
        ''' RecordCount and FieldCount are forwarded without caching, so each read asks the data
        ''' layer again.
        ''' </summary>
        Public ReadOnly Property RecordCount() As Integer Implements _GenericRecordset.RecordCount
            Get
                Return _realRecordset.RecordCount
            End Get
        End Property
        Public ReadOnly Property FieldCount() As Integer Implements _GenericRecordset.FieldCount
            Get
                Return _realRecordset.FieldCount
            End Get
        End Property
        ''' <summary>
        ''' Unlike DataReader, a numeric index is passed through without subtracting one, and a
        ''' string index skips HandleString. Index bases differ between the two classes.
        ''' </summary>
        Private Property Value(index As Object) As Object Implements _GenericRecordset.Value
            Get
                ' The runtime type of index chooses the lookup. A String is treated as a field
                ' name. Anything else goes through CInt, which uses banker's rounding: a Double
                ' 2.6 becomes 3 and 2.5 becomes 2.
                If TypeOf index Is String Then
                    Return _realRecordset(CStr(index))
                Else
                    Return _realRecordset.Item(CInt(index))
                End If
            End Get
            Set(value As Object)
                ' The setter uses the same dispatch as the getter, so a given index reads and
                ' writes the same field.
                If TypeOf index Is String Then
                    _realRecordset(CStr(index)) = value
                Else
                    _realRecordset(CInt(index)) = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Each read builds a new collection from GetColumnInfo, keeping its order. When
        ''' GetColumnInfo returns Nothing the property returns Nothing, so callers must test for it.
        ''' </summary>
        Public ReadOnly Property colFields As OLSysIInterop80.GenericColumnCollection Implements _GenericRecordset.colFields
            Get

                Dim coll As ColumnInfoCollection

                Dim columns() = _realRecordset.GetColumnInfo()
                If _realRecordset Is Nothing OrElse columns Is Nothing Then
                    'Returning nothing if something goes wrong
                    Return Nothing
                End If

                ' A new ColumnInfoCollection is built on each read, so the collection object
                ' itself is never shared between two reads. Its items may still be shared.
                coll = New ColumnInfoCollection()
                For Each item In columns
                    coll.Add(item)
                Next

                ' The collection is wrapped in the COM-visible GenericColumnCollection, so clients
                ' receive the interop type and not the data-layer collection.
                Return New GenericColumnCollection(coll)
            End Get
        End Property
        ''' <summary>
        ''' No function number is supported. Every call raises error 5 naming the number.
        ''' </summary>
        Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements _GenericRecordset.vntUniversal80
            ' The only branch is Case Else, which raises the error. Supporting a function number
            ' means adding its own Case above Case Else. Err.Raise throws, so the function never
            ' returns a value.
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80.GenericRecordSet(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function

    End Class
End Namespace
