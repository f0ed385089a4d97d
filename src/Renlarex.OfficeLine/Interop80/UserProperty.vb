' Holds two COM wrappers around the engine's user-defined fields: UserProperty for a single field
' and UserPropertyCollection for a set of them. UserProperty passes each property straight to its
' engine field, and Name and Value are the only members COM clients can write. The collection
' takes lookup and enumeration from VBCollectionBase, supplies the engine collection through three
' overrides, and passes string keys to the engine without conversion. Clone returns a new
' collection wrapper around the engine collection's own clone.
Imports Renlarex.OfficeLine.Engine
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop80

#Region "UserProperty"
''' <summary>
''' ClassInterfaceType.None together with the default interface attribute makes COM clients bind to
''' _UserProperty rather than to a generated class interface.
''' </summary>
<ProgId("OLSysIInterop80.UserProperty"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._UserProperty)), Guid("6342fc4b-1ef4-4a14-ba9e-229e3f7307a1")>
Public Class UserProperty
    Implements OLSysIInterop80.UserProperty

    Private _realUserProperty As Renlarex.OfficeLine.Engine.UserDefinedField

#Region "Konstruktoren"
    ''' <summary>
    ''' The public parameterless constructor lets COM clients create a UserProperty by ProgId. Such
    ''' an instance starts with a new, separate engine field rather than one taken from a
    ''' collection.
    ''' </summary>
    Sub New()
        Me._realUserProperty = New Renlarex.OfficeLine.Engine.UserDefinedField
    End Sub

    ''' <summary>
    ''' Wraps an existing engine field, so writes through Name and Value reach that same field.
    ''' </summary>
    Friend Sub New(ByVal realUserProperty As Renlarex.OfficeLine.Engine.UserDefinedField)
        Me._realUserProperty = realUserProperty
    End Sub
#End Region

#Region "Schnittstelle OLSysIInterop80.UserProperty"

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.UserDefinedField
        Get
            Return Me._realUserProperty
        End Get
    End Property

#Region "Eigenschaften"
    Public ReadOnly Property Description() As String Implements OLSysIInterop80.UserProperty.Description
        Get
            Return Me._realUserProperty.Description
        End Get
    End Property

    Public Property Name() As String Implements OLSysIInterop80.UserProperty.Name
        Get
            Return Me._realUserProperty.Name
        End Get
        Set(value As String)
            ' The incoming string goes through COMInteropHelper.HandleString before the engine
            ' field is renamed, as keys do in Exists and GetRealItem.
            COMInteropHelper.HandleString(value)
            Me._realUserProperty.Name = value
        End Set
    End Property

    Public ReadOnly Property [ReadOnly]() As Boolean Implements OLSysIInterop80.UserProperty.[ReadOnly]
        Get
            Return Me._realUserProperty.IsReadOnly
        End Get
    End Property

    Public ReadOnly Property Size() As Integer Implements OLSysIInterop80.UserProperty.Size
        Get
            Return Me._realUserProperty.Size
        End Get
    End Property

    Public ReadOnly Property DefaultValue() As String Implements OLSysIInterop80.UserProperty.DefaultValue
        Get
            Return Me._realUserProperty.DefaultValue
        End Get
    End Property

    Public ReadOnly Property Nullable() As Boolean Implements OLSysIInterop80.UserProperty.Nullable
        Get
            Return Me._realUserProperty.IsNullable
        End Get
    End Property

    ''' <summary>
    ''' Typed as Object so that COM clients exchange the value as a Variant. The value is stored and
    ''' returned without conversion here.
    ''' </summary>
    Public Property Value() As Object Implements OLSysIInterop80.UserProperty.Value
        Get
            Return Me._realUserProperty.Value
        End Get
        Set(value As Object)
            Me._realUserProperty.Value = value
        End Set
    End Property

    Public ReadOnly Property IsWSEnabled() As Boolean Implements OLSysIInterop80.UserProperty.IsWSEnabled
        Get
            Return Me._realUserProperty.IsWSEnabled
        End Get
    End Property

    Public ReadOnly Property IsWSVisible() As Boolean Implements OLSysIInterop80.UserProperty.IsWSVisible
        Get
            Return Me._realUserProperty.IsWSVisible
        End Get
    End Property
#End Region

#Region "Funktionen"

#End Region

#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.UserProperty.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.UserProperty(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
#End Region

#Region "UserPropertyCollection"
''' <summary>
''' Has no parameterless constructor, so COM cannot create it directly; instances come from .NET
''' code that passes in an engine collection.
''' </summary>
<ClassInterface(ClassInterfaceType.None), Guid("ce3e4900-87a6-4efc-bdda-dc2148447866"), ComDefaultInterface(GetType(OLSysIInterop80._UserPropertyCollection)), ProgId("OLSysIInterop80.UserPropertyCollection")> _
Public Class UserPropertyCollection : Inherits VBCollectionBase(Of UserProperty, Renlarex.OfficeLine.Engine.UserDefinedField) : Implements OLSysIInterop80.UserPropertyCollection

    Private _realCollection As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection

    Public Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection)
        MyBase.New()
        Me._realCollection = realCollection
    End Sub

#Region "private/ protected and public overloads"
    ''' <summary>
    ''' Funktionalität entspricht MyBase.Item(String)
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(index As Object) As OLSysIInterop80.UserProperty Implements OLSysIInterop80.UserPropertyCollection.Item
        Get
            ' Shadows the base indexer so it can implement the COM default Item member. Resolving
            ' the index is left to the base class.
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Funktionalität entspricht MyBase.GetEnumerator()
    ''' </summary>
    Public Shadows Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop80.UserPropertyCollection.GetEnumerator
        ' Implements the COM GetEnumerator. The IEnumerable implementation and the public
        ' GetEnumerator below both forward here, so each route yields the base class's enumerator.
        Return MyBase.GetEnumerator()
    End Function

    ''' <summary>
    ''' Funktionalität entspricht MyBase.GetEnumerator()
    ''' </summary>
    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Implementiert mit exakter Funktionalität GetEnumerator()
    ''' </summary>
    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Funktionalität entspricht MyBase.Count
    ''' </summary>
    Public Function Count() As Integer Implements OLSysIInterop80.UserPropertyCollection.Count
        Return MyBase.nCount()
    End Function

    Public Overloads Function Exists(sKey As String) As Boolean Implements OLSysIInterop80.UserPropertyCollection.Exists
        COMInteropHelper.HandleString(sKey)
        ' The key reaches the engine collection as a string, whereas the period collection
        ' converts its keys to PeriodenWert first.
        Return Me._realCollection.Contains(sKey)
    End Function
#End Region

#Region "Zusätzliche Funktionen"
    ''' <summary>
    ''' Dupliziert die Sammlung
    ''' </summary>
    Public Function Clone() As OLSysIInterop80.UserPropertyCollection Implements OLSysIInterop80.UserPropertyCollection.Clone
        ' Wraps the engine's own Clone result in a new collection wrapper; how deeply the fields
        ' are copied depends on that engine method.
        Return New UserPropertyCollection(Me._realCollection.Clone)
    End Function
#End Region

#Region "Interop80.CollectionBase;<Friends>"
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.UserDefinedFieldCollection
        Get
            Return Me._realCollection
        End Get
    End Property

    ''' <summary>
    ''' These three overrides supply the base class with the engine collection's enumerator and
    ''' string-keyed lookup; the engine collection itself serves as the list.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return Me._realCollection.GetEnumerator
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealItem(key As String) As Renlarex.OfficeLine.Engine.UserDefinedField
        Get
            COMInteropHelper.HandleString(key)
            Return Me._realCollection(key)
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealList As IList(Of Renlarex.OfficeLine.Engine.UserDefinedField)
        Get
            Return Me._realCollection
        End Get
    End Property
#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.UserPropertyCollection.vntUniversal80
        ' Every lFunction value falls to Case Else and raises VB error 5. The Return is never
        ' reached because Err.Raise throws.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.UserPropertyCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
#End Region
End Namespace
