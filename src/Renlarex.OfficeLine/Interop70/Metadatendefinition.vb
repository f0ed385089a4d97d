Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.Core.Tools


Namespace Interop70
    ' für automatisch generierte Eigenschaften sind lokale Variablen erforderlich. also einige Eigenschaften sind unten nicht auto
    ''' <summary>
    ''' Repräsentiert eine benutzerdefinierte Eigenschaft.
    ''' </summary>    
    <ProgId("OLSysIInterop70.UserProperty")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._UserProperty))> _
    <ClassInterface(ClassInterfaceType.None)> _
    <Guid("8c8ef308-c285-4a7d-b7f2-b8196a55d43e")> _
    Public Class UserProperty
        Implements OLSysIInterop70.UserProperty

        Dim _realUserProperty As UserDefinedField

        ' initialiert neuen leere Objekt.
#Enable Warning CC0001 ' Constructor is public but not coded UI searchable. -- constructor can not be mapped
        Public Sub New()
            ' This public parameterless constructor lets COM clients create the class through its
            ' ProgId. Such an object wraps a new, empty UserDefinedField.
            _realUserProperty = New UserDefinedField()
        End Sub
#Enable Warning CC0001 ' Constructor is public but not coded UI searchable. -- constructor can not be mapped

        ' wird innerhalb dieser Assembly instantiiert
        Friend Sub New(ByVal realUserProperty As UserDefinedField)
            ' This wraps an existing engine field, so writes through Name and value change that
            ' field directly.
            _realUserProperty = realUserProperty
        End Sub

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As UserDefinedField Implements OLSysIInterop70.UserProperty.GetRealObject
            Get
                Return _realUserProperty
            End Get
        End Property

        ''' <summary>
        ''' Eine Beschreibung der Eigenschaft.
        ''' </summary>
        Public ReadOnly Property Description() As String Implements OLSysIInterop70.UserProperty.Description
            Get
                Return _realUserProperty.Description
            End Get
        End Property

        ''' <summary>
        ''' Der Name der Eigenschaft.
        ''' </summary>
        Public Property Name() As String Implements OLSysIInterop70.UserProperty.Name
            Get
                Return _realUserProperty.Name
            End Get
            Set(ByVal value As String)
                ' Name passes through HandleString before it is stored, whereas value is stored
                ' exactly as given.
                Call COMInteropHelper.HandleString(value)
                _realUserProperty.Name = value
            End Set
        End Property

        ''' <summary>
        ''' Wahr, wenn es sich um eine ReadOnly-Eigenschaft handelt.
        ''' </summary>
        Public ReadOnly Property [ReadOnly]() As Boolean Implements OLSysIInterop70.UserProperty.ReadOnly
            Get
                Return _realUserProperty.IsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Die Kapazität der Eigenschaft.
        ''' </summary>
        Public ReadOnly Property Size() As Integer Implements OLSysIInterop70.UserProperty.Size
            Get
                Return _realUserProperty.Size
            End Get
        End Property

        ''' <summary>
        ''' Standardwert der Eigenschaft.
        ''' </summary>
        Public ReadOnly Property DefaultValue() As String Implements OLSysIInterop70.UserProperty.DefaultValue
            Get
                Return _realUserProperty.DefaultValue
            End Get
        End Property

        ''' <summary>
        ''' Wahr, wenn die Eigenschaft nullable ist.
        ''' </summary>
        Public ReadOnly Property Nullable() As Boolean Implements OLSysIInterop70.UserProperty.Nullable
            Get
                Return _realUserProperty.IsNullable
            End Get
        End Property

        ''' <summary>
        ''' Gibt den Wert der Eigenschaft zurück.
        ''' </summary>
        Public Property value() As Object Implements OLSysIInterop70.UserProperty.Value
            Get
                Return _realUserProperty.Value
            End Get
            Set(ByVal value As Object)
                ' The Object is handed to the engine unchanged. No check against Size, Nullable or
                ' ReadOnly happens in this wrapper.
                _realUserProperty.Value = value
            End Set
        End Property

        ''' <summary>
        ''' Wahr, wenn die UserProperty in der WebClient als schreibbar markiert ist.
        ''' </summary>
        Public ReadOnly Property IsWSEnabled() As Boolean Implements OLSysIInterop70.UserProperty.IsWSEnabled
            Get
                Return _realUserProperty.IsWSEnabled
            End Get
        End Property

        ''' <summary>
        ''' Wahr, wenn die UserProperty in der WebClient als sichtbar markiert ist.
        ''' </summary>
        Public ReadOnly Property IsWSVisible() As Boolean Implements OLSysIInterop70.UserProperty.IsWSVisible
            Get
                Return _realUserProperty.IsWSVisible
            End Get
        End Property

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.UserProperty.vntUniversal70
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70.UserProperty(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class


    ''' <summary>
    ''' Sammlung der UserProperty-Objekte.
    ''' </summary>
    <ProgId("OLSysIInterop70.UserPropertyCollection")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._UserPropertyCollection))> _
    <ClassInterface(ClassInterfaceType.None)> _
    <Guid("2308ed6b-c0fa-41fa-a0bc-f99edec12fcb")> _
    Public Class UserPropertyCollection
        Inherits VBCollectionBase(Of UserProperty, UserDefinedField)
        Implements OLSysIInterop70.UserPropertyCollection

        Private _realCollection As UserDefinedFieldCollection

        Public Sub New(ByVal realCollection As UserDefinedFieldCollection)
            ' The constructor is public but takes a parameter, so .NET code can build the
            ' collection but COM clients cannot create it by ProgId.
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' Die gewünschte UserProperty über den Initialwert.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.UserProperty Implements OLSysIInterop70.UserPropertyCollection.Item
            Get
                ' VBCollectionBase resolves the index, and this member makes Item the default
                ' member of the COM interface.
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator, OLSysIInterop70.UserPropertyCollection.GetEnumerator
            ' This implements both IEnumerable.GetEnumerator and the COM GetEnumerator, so COM
            ' clients can use For Each.
            Return MyBase.GetEnumerator
        End Function

        Function Count() As Integer Implements OLSysIInterop70.UserPropertyCollection.Count
            Return MyBase.nCount
        End Function

        Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop70.UserPropertyCollection.Exists
            Call COMInteropHelper.HandleString(sKey)
            ' The key goes through the same HandleString call as in GetRealItem, so Exists tests
            ' the key exactly as item lookup would use it.
            Return _realCollection.Contains(sKey)
        End Function

        Function Clone() As OLSysIInterop70.UserPropertyCollection Implements OLSysIInterop70.UserPropertyCollection.Clone
            Dim realCloneCollection As UserDefinedFieldCollection = _realCollection.Clone
            ' The result is a new wrapper around the engine's clone and does not share this
            ' wrapper object.
            Return New UserPropertyCollection(realCloneCollection)
        End Function

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As UserDefinedFieldCollection Implements OLSysIInterop70.UserPropertyCollection.GetRealObject
            Get
                Return _realCollection
            End Get
        End Property

        ' interface implementation of VBCollectionBase(Of UserProperty, UserDefinedField)
        ' iterate the protected collection in VBCollectionBase(Of UserProperty, UserDefinedField)
        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property
        ' implemenation of the indexer
        ' -> accessing item (key) in collection in VBCollectionBase(Of UserProperty, UserDefinedField)
        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As UserDefinedField
            Get
                Call COMInteropHelper.HandleString(key) ' hier empty string behalten
                Return _realCollection.Item(key)
            End Get
        End Property

        ' Gibt die interne Liste an die underlying Funktionen in VBCollectionBase(Of UserProperty, UserDefinedField) zurück
        Protected Overrides ReadOnly Property GetRealList() As IList(Of UserDefinedField)
            Get
                ' This returns the engine collection itself, not a copy, so the base class works
                ' on the live engine list.
                Return _realCollection
            End Get
        End Property

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.UserPropertyCollection.vntUniversal70
            ' Only Case Else exists, so every function number raises VB error 5 and nothing is
            ' returned.
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70.UserPropertyCollection(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

End Namespace
