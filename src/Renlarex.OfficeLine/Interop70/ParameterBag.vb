' Gives COM callers a typed key/value store backed by a [Shared].ParameterBag, with accessors for
' strings, Integers, Shorts, Decimals, VBA collections and arbitrary objects. Setters write
' straight into the matching typed slot of the wrapped bag. Every getter goes through
' oGetParameterBagValue, which asks the bag for the stored type of the key, reads that slot, and
' lets VB convert the result to the property's type. Each getter catches any failure and returns
' an empty default. Each wrapper creates one ParameterBagKeyCollection over the same bag, so its
' keys track later additions and Clear.
Imports Renlarex.Core.Tools.COMInteropHelper
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Constants

Namespace Interop70
<System.Runtime.InteropServices.Guid("607277af-8ac2-41af-a543-6540886e36d6")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._ParameterBag))> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.ParameterBag")> _
Public Class ParameterBag
    Implements OLSysIInterop70.ParameterBag

    ''' <summary>
    ''' Creates a fresh, empty bag for COM clients that create the class by its ProgId. The key
    ''' collection is built after the bag so that it wraps this same instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _realParameterBag = New [Shared].ParameterBag()
        _colKeys = New ParameterBagKeyCollection(_realParameterBag)
    End Sub
    ''' <summary>
    ''' Wraps an existing bag from .NET code, so COM callers and .NET code see the same values.
    ''' </summary>
    Public Sub New(ByVal realParameterBag As [Shared].ParameterBag)
        _realParameterBag = realParameterBag
        _colKeys = New ParameterBagKeyCollection(_realParameterBag)
    End Sub

    Dim _realParameterBag As [Shared].ParameterBag

    ''' <summary>
    ''' Key view over the bag, built once in each constructor and returned unchanged by colKeys.
    ''' </summary>
    Private _colKeys As ParameterBagKeyCollection

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As [Shared].ParameterBag
        Get
            Return _realParameterBag
        End Get
    End Property
    
    Public Function bEmpty() As Boolean Implements OLSysIInterop70.ParameterBag.bEmpty
        Return _realParameterBag.Empty()
    End Function
    Public Function bExist(ByVal sKey As String) As Boolean Implements OLSysIInterop70.ParameterBag.bExist
        HandleString(sKey)
        Return _realParameterBag.ExistParameter(sKey)
    End Function
    Public Sub Clear() Implements OLSysIInterop70.ParameterBag.Clear
        _realParameterBag.Clear()
    End Sub
    ''' <summary>
    ''' Example: a key stored through lItem as 42 reads back as "42", because the Int32 slot is
    ''' returned and VB converts it. Any exception thrown while reading or converting gives "".
    ''' </summary>
    Public Property sItem(ByVal sKey As String) As String Implements OLSysIInterop70.ParameterBag.sItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            HandleString(sKey)
            HandleString(Value)
            _realParameterBag.StringValues(sKey) = Value
        End Set
    End Property

    ''' <summary>
    ''' The conversion runs inside the Try, so a key holding "12" reads as 12, while "abc" fails to
    ''' convert and the Catch returns 0 instead of passing the error to the COM caller.
    ''' </summary>
    Public Property lItem(ByVal sKey As String) As Integer Implements OLSysIInterop70.ParameterBag.lItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            HandleString(sKey)
            _realParameterBag.IntegerValues(sKey) = Value
        End Set
    End Property
    ''' <summary>
    ''' An Int32 value of 40000 is outside the Short range, so the conversion overflows and the
    ''' getter returns 0, not a truncated number.
    ''' </summary>
    Public Property nItem(ByVal sKey As String) As Short Implements OLSysIInterop70.ParameterBag.nItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal Value As Short)
            HandleString(sKey)
            _realParameterBag.ShortValues(sKey) = Value
        End Set
    End Property
    ''' <summary>
    ''' Integer and Short values widen to Decimal without loss, so cItem reads any numeric slot; a
    ''' non-numeric string gives 0.
    ''' </summary>
    Public Property cItem(ByVal sKey As String) As Decimal Implements OLSysIInterop70.ParameterBag.cItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return 0
            End Try
        End Get
        Set(ByVal Value As Decimal)
            HandleString(sKey)
            _realParameterBag.DecimalValues(sKey) = Value
        End Set
    End Property
    ''' <summary>
    ''' This property is write-only. The collection goes into the object slot, so COM callers read
    ''' it back through oItem or vntItem.
    ''' </summary>
    Public WriteOnly Property colItem(ByVal sKey As String) As VBA.Collection Implements OLSysIInterop70.ParameterBag.colItem
        Set(ByVal Value As VBA.Collection)
            HandleString(sKey)
            _realParameterBag.ObjectValues(sKey) = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the same key collection on every call. That collection reads the bag's Keys each
    ''' time it is used, so it reflects keys added or cleared after it was fetched.
    ''' </summary>
    Public Function colKeys() As OLSysIInterop70.ParameterBagKeys Implements OLSysIInterop70.ParameterBag.colKeys
        colKeys = _colKeys
    End Function

    ''' <summary>
    ''' oItem and vntItem share storage and behaviour. Both return whatever slot matches the key's
    ''' stored type, so a key set through lItem comes back as a boxed Int32.
    ''' </summary>
    Public Property oItem(ByVal sKey As String) As Object Implements OLSysIInterop70.ParameterBag.oItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            HandleString(sKey)
            _realParameterBag.ObjectValues(sKey) = Value
        End Set
    End Property
    Public Property vntItem(ByVal sKey As String) As Object Implements OLSysIInterop70.ParameterBag.vntItem
        Get
            Try
                Return oGetParameterBagValue(sKey)
            Catch
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            HandleString(sKey)
            _realParameterBag.ObjectValues(sKey) = Value
        End Set
    End Property
    ''' <summary>
    ''' The bag's type code is returned as the COM enum without any mapping. Callers therefore see
    ''' the same numbers that oGetParameterBagValue tests as TypeCode values.
    ''' </summary>
    Public Function lGetParamterTypeCode(ByVal sKey As String) As OLSysIInterop70.ParameterBagTypeCodes Implements OLSysIInterop70.ParameterBag.lGetParamterTypeCode
        HandleString(sKey)
        Return _realParameterBag.GetParameterType(sKey)
    End Function
    ''' <summary>
    ''' Central read path for all getters. String, Int32, Int16 and Decimal each have their own
    ''' slot, and every other type, including VBA collections, is read from ObjectValues. Choosing
    ''' the slot from the stored type keeps a value from being read through a typed accessor that
    ''' does not hold it.
    ''' </summary>
    Private Function oGetParameterBagValue(ByVal sKey As String) As Object
        HandleString(sKey)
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
#Region "Universell"
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.ParameterBag.vntUniversal70

        Select Case lngFunction


            Case Else
                ' Every function number raises error 5, with the number in the message, for
                ' example "5" for 5.
                Err.Raise(5, " OLSysIInterop70.ParameterBag(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")

        End Select
        vntUniversal70 = Nothing

    End Function
#End Region


End Class
End Namespace
