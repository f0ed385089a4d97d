'OLSysIInterop
'ParameterBag.vb
Option Strict On
Option Explicit On

Imports sharedVB = Renlarex.OfficeLine.Shared

Namespace Interop71

    ''' <summary>
    ''' With ClassInterfaceType.None, COM sees only _ParameterBag. GetRealObject is marked
    ''' ComVisible(False), which keeps the wrapped sharedVB.ParameterBag out of that view.
    ''' </summary>
    <System.Runtime.InteropServices.Guid("b304a85c-8552-482d-a852-0ffe606715a6")> _
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._ParameterBag))> _
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
    <System.Runtime.InteropServices.ProgId("OLSysIInterop71.ParameterBag")> _
    Public Class ParameterBag
        Implements OLSysIInterop71.ParameterBag

        Private _realParameterBag As sharedVB.ParameterBag
        ''' <summary>
        ''' Built once per constructor over the same bag as _realParameterBag, so colKeys keeps
        ''' returning one key view that reads the bag's current keys.
        ''' </summary>
        Private _colKeys As ParameterBagKeyCollection

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As sharedVB.ParameterBag
            Get
                Return _realParameterBag
            End Get
        End Property


        ''' <summary>
        ''' The public parameterless constructor is what lets COM create an empty bag. The second
        ''' constructor instead wraps a bag that .NET code already holds.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            _realParameterBag = New sharedVB.ParameterBag
            _colKeys = New ParameterBagKeyCollection(_realParameterBag)
        End Sub

        Public Sub New(ByVal realParameterBag As sharedVB.ParameterBag)
            MyBase.New()

            _realParameterBag = realParameterBag
            _colKeys = New ParameterBagKeyCollection(_realParameterBag)
        End Sub

        Public Function bEmpty() As Boolean Implements OLSysIInterop71.ParameterBag.bEmpty
            Return _realParameterBag.Empty()
        End Function

        Public Function bExist(ByVal sKey As String) As Boolean Implements OLSysIInterop71.ParameterBag.bExist
            Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

            Return _realParameterBag.ExistParameter(sKey)
        End Function

        Public Sub Clear() Implements OLSysIInterop71.ParameterBag.Clear
            _realParameterBag.Clear()
        End Sub

        Public Property sItem(ByVal sKey As String) As String Implements OLSysIInterop71.ParameterBag.sItem
            Get
                ' Reads the value under whatever type the key was stored as, then converts it with
                ' CStr, so a value written through lItem as 42 reads back as "42". Any exception
                ' during lookup or conversion yields String.Empty instead of reaching the COM
                ' caller.
                Try
                    Return CStr(Me.oGetParameterBagValue(sKey))
                Catch ex As Exception
                    Return String.Empty
                End Try
            End Get
            Set(ByVal Value As String)
                ' Both key and value go through HandleString, and the value lands in the
                ' String-typed store, which is the one oGetParameterBagValue reads when the bag
                ' reports TypeCode.String.
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(Value)

                _realParameterBag.StringValues(sKey) = Value
            End Set
        End Property

        Public Property lItem(ByVal sKey As String) As Integer Implements OLSysIInterop71.ParameterBag.lItem
            Get
                Try
                    ' CInt converts across stored types: a stored string "12" gives 12, while
                    ' "abc" raises InvalidCastException and the Catch returns 0. A real 0
                    ' therefore can't be told apart from a failed read.
                    Return CInt(Me.oGetParameterBagValue(sKey))
                Catch ex As Exception
                    Return 0
                End Try
            End Get
            Set(ByVal Value As Integer)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                _realParameterBag.IntegerValues(sKey) = Value
            End Set
        End Property

        Public Property nItem(ByVal sKey As String) As Short Implements OLSysIInterop71.ParameterBag.nItem
            Get
                Try
                    ' CShort overflows for values outside -32768 to 32767; for example, an Int32
                    ' stored as 40000 throws here and the Catch returns 0.
                    Return CShort(Me.oGetParameterBagValue(sKey))
                Catch ex As Exception
                    Return 0
                End Try
            End Get
            Set(ByVal Value As Short)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                _realParameterBag.ShortValues(sKey) = Value
            End Set
        End Property

        Public Property cItem(ByVal sKey As String) As Decimal Implements OLSysIInterop71.ParameterBag.cItem
            Get
                Try
                    ' A stored Int32 5 converts to 5D. Any lookup or conversion failure returns
                    ' 0D.
                    Return CDec(Me.oGetParameterBagValue(sKey))
                Catch ex As Exception
                    Return 0D
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                _realParameterBag.DecimalValues(sKey) = Value
            End Set
        End Property

        ''' <summary>
        ''' Write-only: the collection goes into ObjectValues and can be read back only through
        ''' oItem or vntItem.
        ''' </summary>
        Public WriteOnly Property colItem(sKey As String) As VBA.Collection Implements OLSysIInterop71.ParameterBag.colItem
            Set(Value As VBA.Collection)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                _realParameterBag.ObjectValues(sKey) = Value
            End Set
        End Property

        Public Function colKeys() As OLSysIInterop71.ParameterBagKeys Implements OLSysIInterop71.ParameterBag.colKeys
            ' Returns the same ParameterBagKeyCollection instance on every call rather than a
            ' snapshot of the keys.
            Return _colKeys
        End Function

        Public Property oItem(ByVal sKey As String) As Object Implements OLSysIInterop71.ParameterBag.oItem
            Get
                ' Returns the stored value boxed as its stored type, or Nothing on any exception.
                Try
                    Return Me.oGetParameterBagValue(sKey)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
            Set(ByVal Value As Object)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                ' Any value set here goes into ObjectValues whatever its runtime type, so an
                ' Integer set here is not read by the Int32 branch unless the bag reports it as
                ' Int32.
                _realParameterBag.ObjectValues(sKey) = Value
            End Set
        End Property

        ''' <summary>
        ''' Behaves exactly like oItem for both reading and writing.
        ''' </summary>
        Public Property vntItem(ByVal sKey As String) As Object Implements OLSysIInterop71.ParameterBag.vntItem
            Get
                Try
                    Return Me.oGetParameterBagValue(sKey)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
            Set(ByVal Value As Object)
                Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

                _realParameterBag.ObjectValues(sKey) = Value
            End Set
        End Property

        Public Function lGetParamterTypeCode(ByVal sKey As String) As OLSysIInterop71.ParameterBagTypeCodes Implements OLSysIInterop71.ParameterBag.lGetParamterTypeCode
            Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

            ' CType keeps the numeric value of the bag's type code. The members of
            ' ParameterBagTypeCodes therefore have to carry the same numbers as the codes
            ' GetParameterType returns.
            Return CType(_realParameterBag.GetParameterType(sKey), OLSysIInterop71.ParameterBagTypeCodes)
        End Function

        ''' <summary>
        ''' Shared by all typed getters: the bag's reported type picks the typed store to read. Any
        ''' type other than String, Int32, Int16 or Decimal falls through to ObjectValues.
        ''' Exceptions are not caught here, so each caller applies its own fallback value.
        ''' </summary>
        Private Function oGetParameterBagValue(sKey As String) As Object
            Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)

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

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.ParameterBag.vntUniversal71
            Select Case lFunction
                Case Else
                    ' Every function number raises VB error 5; nothing is returned to COM.
                    Err.Raise(5, " OLSysIInterop71.ParameterBag(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select

            Return Nothing
        End Function

    End Class
End Namespace
