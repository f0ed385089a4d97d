' Exposes an engine ColumnInfoCollection to COM as a collection of GenericColumn wrappers built on
' VBCollectionBase. Both constructors set the _realCollection that the GetReal overrides hand to
' the base class. Item and both enumerators delegate to that base. Keyed access looks a column up
' by string in the engine collection, while lCount reads the engine count directly.
Imports Renlarex.OfficeLine.Data.Schema
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices

Namespace Interop70
    ''' <summary>
    ''' Eine Collection für Generic Columns.
    ''' </summary>
    <Guid("25ACB908-723B-4730-9E4F-7F86C01CA3EB")> _
    <ProgId("OLSysIInterop70.GenericColumnCollection")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._GenericColumnCollection))> _
    Partial Public Class GenericColumnCollection
        Inherits VBCollectionBase(Of GenericColumn, ColumnInfo)
        Implements IEnumerable
        Implements OLSysIInterop70.GenericColumnCollection

#Region "Constructor"
        ''' <summary>
        ''' Starts with a new, empty engine ColumnInfoCollection.
        ''' </summary>
        Public Sub New()
            _realCollection = New ColumnInfoCollection()
        End Sub

        ''' <summary>
        ''' Wraps the given engine collection, which every member below then reads and writes.
        ''' </summary>
        Public Sub New(ByVal realObject As ColumnInfoCollection)
            _realCollection = realObject
        End Sub
#End Region

#Region "Properties"
        Public ReadOnly Property GetRealObject() As ColumnInfoCollection
            Get
                Return _realCollection
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

        ''' <summary>
        ''' HandleString works on the local copy sKey, and the engine lookup uses that string as a
        ''' key. It is not converted to a position, as ErrorCollection does.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As ColumnInfo
            Get
                Dim sKey As String = key
                HandleString(sKey)
                Return _realCollection.Item(sKey)
            End Get
        End Property

        ''' <summary>
        ''' The engine collection serves directly as the IList handed to the base class.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of ColumnInfo)
            Get
                Return _realCollection
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Two enumerator members exist because IEnumerable and the COM interface each need their
        ''' own implementing member; both return the base enumerator.
        ''' </summary>
        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.GenericColumn Implements OLSysIInterop70.GenericColumnCollection.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Counts the engine collection directly rather than through VBCollectionBase.
        ''' </summary>
        Public Function lCount() As Integer Implements OLSysIInterop70.GenericColumnCollection.lCount
            Return _realCollection.Count
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70.GenericColumnCollection.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70.GenericColumnCollection.vntUniversal70
            ' Only Case Else exists, so every function number raises error 5. ToString, unlike
            ' Str, puts no leading blank before the number.
            Select Case nFunction
                Case Else
                    Err.Raise(5, _
                    "OLSysIInterop70.GenericColumnCollection(vntUniversal)", _
                    "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class
End Namespace
