' Wraps a key/value parameter bag for COM, with typed accessors for strings, integers, shorts,
' decimals and objects, plus a collection of its keys. Each setter writes to the bag store named
' by its accessor. Every getter goes through oGetParameterBagValue, which asks the bag for the
' key's stored type and fetches from the matching store, so reading with a different accessor
' converts the stored value instead of looking in another store. The typed getters swallow any
' failure and return an empty or zero default. ParameterBagKeyCollection is built over the same
' bag, so its keys and count follow later changes.
Imports OLSysIInterop80

Namespace Interop80

<System.Runtime.InteropServices.Guid("4f5fe148-5e94-45e5-a507-ed9aca05f00a")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(_ParameterBag))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.ParameterBag")> _
Public Class ParameterBag
    Implements OLSysIInterop80.ParameterBag

    Private _realParameterBag As OfficeLine.Shared.ParameterBag

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As OfficeLine.Shared.ParameterBag
        Get
            Return _realParameterBag
        End Get
    End Property

    ''' <summary>
    ''' Built once in each constructor over the same bag, so colKeys always hands back this one
    ''' instance.
    ''' </summary>
    Private _colKeys As ParameterBagKeyCollection

    ''' <summary>
    ''' Used when a COM client creates the object itself. A new bag is made and the key collection
    ''' is built over it.
    ''' </summary>
    Public Sub New()
        _realParameterBag = New OfficeLine.Shared.ParameterBag
        _colKeys = New ParameterBagKeyCollection(_realParameterBag)
    End Sub

    ''' <summary>
    ''' Wraps a bag supplied by .NET code, and the key collection is built over that same bag.
    ''' </summary>
    Public Sub New(ByVal realParameterBag As OfficeLine.Shared.ParameterBag)
        _realParameterBag = realParameterBag
        _colKeys = New ParameterBagKeyCollection(_realParameterBag)
    End Sub

    Public Function bEmpty() As Boolean Implements _ParameterBag.bEmpty
        Return _realParameterBag.Empty()
    End Function

    Public Function bExist(ByVal sKey As String) As Boolean Implements _ParameterBag.bExist
        Core.Tools.COMInteropHelper.HandleString(sKey)

        Return _realParameterBag.ExistParameter(sKey)
    End Function

    Public Sub Clear() Implements _ParameterBag.Clear
        _realParameterBag.Clear()
    End Sub

    Public Property sItem(ByVal sKey As String) As String Implements _ParameterBag.sItem
        Get
            Try
                ' Reads through the type dispatch, then converts. For a key stored as Int32 42,
                ' CType yields "42". Any exception from the lookup or from the conversion returns
                ' an empty string instead.
                Return CType(oGetParameterBagValue(sKey), String)
            Catch
                Return String.Empty
            End Try
        End Get
        Set(ByVal value As String)
            Core.Tools.COMInteropHelper.HandleString(sKey)
            Core.Tools.COMInteropHelper.HandleString(value)

            ' Writes to the string store whatever type the key held before; the later getter
            ' dispatch decides which store a read uses.
            _realParameterBag.StringValues(sKey) = value
        End Set
    End Property

    Public Property lItem(ByVal sKey As String) As Integer Implements _ParameterBag.lItem
        Get
            Try
                ' A stored string "12" converts to 12, and a stored decimal 2.5 rounds to 2. A
                ' non-numeric string, or a decimal outside Integer range, throws, and the catch
                ' returns 0.
                Return CType(oGetParameterBagValue(sKey), Integer)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal value As Integer)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.IntegerValues(sKey) = value
        End Set
    End Property

    Public Property nItem(ByVal sKey As String) As Short Implements _ParameterBag.nItem
        Get
            Try
                ' Works the same way for Short. A stored Int32 of 40000 is outside Short range, so
                ' the conversion throws and 0 is returned.
                Return CType(oGetParameterBagValue(sKey), Short)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal value As Short)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.ShortValues(sKey) = value
        End Set
    End Property

    Public Property cItem(ByVal sKey As String) As Decimal Implements _ParameterBag.cItem
        Get
            Try
                ' Any numeric value or numeric string converts. A value that cannot convert yields
                ' 0 rather than an error, so a 0 here may also mean a failed read.
                Return CType(oGetParameterBagValue(sKey), Decimal)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal value As Decimal)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.DecimalValues(sKey) = value
        End Set
    End Property

    ''' <summary>
    ''' This property has no getter. A collection stored here goes into the object store, and COM
    ''' code reads it back through oItem or vntItem.
    ''' </summary>
    Public WriteOnly Property colItem(ByVal sKey As String) As VBA.Collection Implements _ParameterBag.colItem
        Set(ByVal value As VBA.Collection)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.ObjectValues(sKey) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared key collection, not a snapshot. Each Count or enumeration on it reads the
    ''' bag's keys at that moment, so keys added later are included.
    ''' </summary>
    Public Function colKeys() As ParameterBagKeys Implements _ParameterBag.colKeys
        Return _colKeys
    End Function

    Public Property oItem(ByVal sKey As String) As Object Implements _ParameterBag.oItem
        Get
            Try
                ' Unlike the typed getters, this one does no conversion. The value comes back as
                ' the type dispatch returns it, or Nothing on any failure.
                Return oGetParameterBagValue(sKey)
            Catch
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.ObjectValues(sKey) = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the same read and write path as oItem. Both names write to the object store and read
    ''' through the type dispatch.
    ''' </summary>
    Public Property vntItem(ByVal sKey As String) As Object Implements _ParameterBag.vntItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            Core.Tools.COMInteropHelper.HandleString(sKey)

            _realParameterBag.ObjectValues(sKey) = value
        End Set
    End Property

    Public Function lGetParamterTypeCode(ByVal sKey As String) As ParameterBagTypeCodes Implements _ParameterBag.lGetParamterTypeCode
        Core.Tools.COMInteropHelper.HandleString(sKey)
        ' The bag's type code is cast straight to ParameterBagTypeCodes. The members of that
        ' enumeration must therefore carry the same numbers the bag returns.
        Return CType(_realParameterBag.GetParameterType(sKey), ParameterBagTypeCodes)
    End Function

    ''' <summary>
    ''' This is the central read path for every getter. The key passes through the interop helper,
    ''' then its stored type selects a store: String, Int32, Int16 and Decimal each have one, and
    ''' any other code reads the object store. Exceptions are not caught here; each caller catches
    ''' them and picks its own default.
    ''' </summary>
    Private Function oGetParameterBagValue(ByVal sKey As String) As Object
        Core.Tools.COMInteropHelper.HandleString(sKey)

        Select Case _realParameterBag.GetParameterType(sKey)
            Case TypeCode.String
                Return _realParameterBag.StringValues(sKey)
            Case TypeCode.Int32
                Return _realParameterBag.IntegerValues(sKey)
            Case TypeCode.Int16
                Return _realParameterBag.ShortValues(sKey)
            Case TypeCode.Decimal
                Return _realParameterBag.DecimalValues(sKey)
            Case Else
                Return _realParameterBag.ObjectValues(sKey)
        End Select
    End Function

    ''' <summary>
    ''' No function code is supported, so each call raises error 5.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _ParameterBag.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, " OLSysIInterop80.ParameterBag(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function

End Class

''' <summary>
''' Gives COM a view of the bag's keys. It holds no list of its own and reads the bag's key set on
''' every call.
''' </summary>
<System.Runtime.InteropServices.ComDefaultInterface(GetType(_ParameterBagKeys))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.ParameterBagKeys")> _
<System.Runtime.InteropServices.Guid("2b9a0a1c-fa3b-40f4-a61c-716a8645e455")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class ParameterBagKeyCollection
    Implements OLSysIInterop80.ParameterBagKeys

    Private _realParameterBag As OfficeLine.Shared.ParameterBag

    Public Sub New(ByVal realParameterBag As OfficeLine.Shared.ParameterBag)
        _realParameterBag = realParameterBag
    End Sub

    ''' <summary>
    ''' GetEnumerator and GetEnumerator1 for COM, and IEnumerable.GetEnumerator for .NET, all end in
    ''' the bag's key enumerator. For Each therefore walks the same keys from either side.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements _ParameterBagKeys.GetEnumerator
        Return GetEnumerator1()
    End Function

    Public Function Count() As Integer Implements _ParameterBagKeys.Count
        ' Read from the bag on each call, so the count changes as keys are added or the bag is
        ' cleared.
        Return _realParameterBag.Keys.Count
    End Function

    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements _ParameterBagKeys.GetEnumerator1
        Return _realParameterBag.Keys.GetEnumerator
    End Function

    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1
    End Function

    ''' <summary>
    ''' Every function code raises error 5, and no value is returned normally.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _ParameterBagKeys.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.ParameterBagKeys(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function
End Class

End Namespace
