' Lets COM callers use a Renlarex.OfficeLine.Security.SecParameters collection through
' OLSysIInterop80.SecParameters, forwarding to the instance in _realCollection. Reads and
' enumeration go through the VBCustomCollection base, which gets items from the DoGetRealItem
' overrides. Unlike its sibling collections, this one looks keys up with the real Item(key)
' instead of TryGetItem. Append, delete and count call the real collection directly.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("52a78fce-5f39-4f23-a6c1-5adeb6fe5d9e"), ProgId("OLSysIInterop80.SecParameters"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecParameters))> _
Partial Public Class SecParameters

    Inherits VBCustomCollection(Of SecParameter, Renlarex.OfficeLine.Security.SecParameter)
    Implements OLSysIInterop80.SecParameters

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecParameters)
        MyBase.New(True)
        ' Each member dereferences this field, so a Nothing here fails on first use.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM, so only .NET code can get the real collection back.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecParameters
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
    ''' A missing key behaves however the real Item(key) indexer treats it, since TryGetItem is not
    ''' used here. The key still goes through HandleString first.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecParameter
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.Item(key)
        End Get
    End Property

    ''' <summary>
    ''' The integer from the base class is passed to the real Item as is.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecParameter
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' One method serves both the COM interface and IEnumerable, so both get the base enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
        Implements OLSysIInterop80._SecParameters.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' The CType accepts only this assembly's SecParameter wrapper and raises InvalidCastException
    ''' for anything else; Nothing fails at GetRealObject. The real parameter is appended.
    ''' </summary>
    Public Function bAppend(oParameter As OLSysIInterop80.SecParameter) As Boolean Implements OLSysIInterop80.SecParameters.bAppend
        Dim appParameter = CType(oParameter, SecParameter).GetRealObject
        Return _realCollection.Append(appParameter)
    End Function

    ''' <summary>
    ''' Either branch returns the real Delete's Boolean directly, and a Long of 0 arrives there as
    ''' -1.
    ''' </summary>
    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecParameters.bDelete
        ' A 32-bit Integer or a Short (a VB6 Integer) takes the index path, and any type other
        ' than these or String returns False.
        If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
            ' The 1-based COM index is shifted to the 0-based index, as in the other
            ' collections.
            Return _realCollection.Delete(CInt(vntIndex) - 1)
        ElseIf TypeOf vntIndex Is String Then
            Dim strKey = CStr(vntIndex)
            COMInteropHelper.HandleString(strKey)
            Return _realCollection.Delete(CStr(vntIndex))
        End If
        Return False
    End Function

    ''' <summary>
    ''' Lookup by Object index through the base indexer; oItem is the same call under a second COM
    ''' name.
    ''' </summary>
    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecParameter Implements OLSysIInterop80.SecParameters.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Counts the real collection directly.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecParameters.lCount
        Return _realCollection.Count()
    End Function

    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecParameter Implements OLSysIInterop80.SecParameters.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Only Case Else is present, so every lFunction raises VB error 5 and vntParams is never used.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecParameters.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecParameters(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
