' Lets COM callers use a Renlarex.OfficeLine.Security.SecOptions collection through
' OLSysIInterop80.SecOptions by forwarding to the instance in _realCollection. The
' VBCustomCollection base serves Item, oItem and enumeration through the DoGetRealEnumerator and
' DoGetRealItem overrides. bAppend unwraps a SecOption wrapper before appending, and bDelete turns
' a 1-based COM index into the real collection's 0-based one.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("ee866bb4-0583-44e8-88db-a1c475a3a6a4"), ProgId("OLSysIInterop80.SecOptions"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecOptions))> _
Partial Public Class SecOptions

    Inherits VBCustomCollection(Of SecOption, Renlarex.OfficeLine.Security.SecOption)
    Implements OLSysIInterop80.SecOptions

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecOptions)
        MyBase.New(True)
        ' All members work on this one reference, so it must be set before use.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM so only .NET code can reach the real collection.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecOptions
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
    ''' The key is passed through HandleString, then looked up with TryGetItem.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecOption
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    ''' <summary>
    ''' The integer from the base class reaches the real Item unchanged.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecOption
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' A single method satisfies both the COM GetEnumerator and IEnumerable.GetEnumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
        Implements OLSysIInterop80._SecOptions.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' Only this assembly's SecOption wrapper passes the CType; other implementations of the COM
    ''' interface raise InvalidCastException, and Nothing fails at GetRealObject. The real option is
    ''' appended and its Boolean returned.
    ''' </summary>
    Public Function bAppend(oOption As OLSysIInterop80.SecOption) As Boolean Implements OLSysIInterop80.SecOptions.bAppend
        Dim appOption = CType(oOption, SecOption).GetRealObject
        Return _realCollection.Append(appOption)
    End Function

    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecOptions.bDelete
        ' A 32-bit Integer or a Short (a VB6 Integer) counts as a 1-based index, so 1 deletes
        ' item 0. Any type other than these or String returns False.
        If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
            ' Beachte Index von 1 bei Interop-Klassen
            Return _realCollection.Delete(CInt(vntIndex) - 1)
        ElseIf TypeOf vntIndex Is String Then
            Dim strKey = CStr(vntIndex)
            COMInteropHelper.HandleString(strKey)
            Return _realCollection.Delete(CStr(vntIndex))
        End If
        Return False
    End Function

    ''' <summary>
    ''' The Object index is handed to the base indexer unchanged; oItem is this same lookup under a
    ''' second COM name.
    ''' </summary>
    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecOption Implements OLSysIInterop80.SecOptions.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' The count comes from the real collection directly.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecOptions.lCount
        Return _realCollection.Count()
    End Function

    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecOption Implements OLSysIInterop80.SecOptions.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Every function number reaches Case Else and raises VB error 5, with the number in the
    ''' message.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecOptions.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecOptions(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
