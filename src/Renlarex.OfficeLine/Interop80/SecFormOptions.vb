' Lets COM callers use a Renlarex.OfficeLine.Security.SecFormOptions collection through
' OLSysIInterop80.SecFormOptions, with each call forwarded to the instance in _realCollection.
' Item, oItem and enumeration run through the VBCustomCollection base, which reaches the real data
' through the DoGetRealEnumerator and DoGetRealItem overrides. bAppend, bDelete and lCount call
' the real collection directly, and vntUniversal80 rejects every function number.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("af5fb177-aa88-4885-8862-97e992f66884"), ProgId("OLSysIInterop80.SecFormOptions"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecFormOptions))> _
Partial Public Class SecFormOptions

    Inherits VBCustomCollection(Of SecFormOption, Renlarex.OfficeLine.Security.SecFormOption)
    Implements OLSysIInterop80.SecFormOptions

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecFormOptions)
        MyBase.New(True)
        ' Every forwarding member dereferences this field, so it must not be Nothing.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Kept off the COM interface, so only .NET code can reach the real collection.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormOptions
        Get
            Return _realCollection
        End Get
    End Property

    Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator
        End Get
    End Property

    ''' <summary>
    ''' Unlike SecClients, the key passes through HandleString before TryGetItem looks it up.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecFormOption
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    ''' <summary>
    ''' The base class supplies the integer, and it reaches the real Item unchanged.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecFormOption
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' Both the COM interface and IEnumerable map to this one method, so VB6 and .NET enumeration
    ''' share the base enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
          Implements OLSysIInterop80._SecFormOptions.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' Only this assembly's SecFormOption wrapper survives the CType; any other implementation of
    ''' the COM interface raises InvalidCastException, and Nothing fails at GetRealObject. The
    ''' unwrapped option is appended.
    ''' </summary>
    Public Function bAppend(oFormOption As OLSysIInterop80.SecFormOption) As Boolean Implements OLSysIInterop80.SecFormOptions.bAppend
        Dim appFormOption = CType(oFormOption, SecFormOption).GetRealObject
        Return _realCollection.Append(appFormOption)
    End Function

    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecFormOptions.bDelete
        ' A 32-bit Integer (a COM Long) or a Short (a VB6 Integer) counts as a 1-based index, so
        ' 1 deletes item 0. A Double or any type other than these or String returns False.
        If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
            ' Beachte Index von 1 bei Interop-Klassen
            Return _realCollection.Delete(CInt(vntIndex) - 1)
        ElseIf TypeOf vntIndex Is String Then
            Dim strKey = CStr(vntIndex)
            COMInteropHelper.HandleString(strKey)
            Return _realCollection.Delete(strKey)
        End If
        Return False
    End Function

    ''' <summary>
    ''' The index stays an Object here, so the base class decides whether it is a key or a position.
    ''' </summary>
    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecFormOption Implements OLSysIInterop80.SecFormOptions.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Reads the count from the real collection, not from the base class.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecFormOptions.lCount
        Return _realCollection.Count()
    End Function

    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecFormOption Implements OLSysIInterop80.SecFormOptions.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' The Select has only Case Else, so every lFunction raises VB error 5, and vntParams is left
    ''' untouched.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecFormOptions.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecFormOptions(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
