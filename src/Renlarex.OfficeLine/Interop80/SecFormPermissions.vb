' Lets COM callers use a Renlarex.OfficeLine.Security.SecFormPermissions collection through
' OLSysIInterop80.SecFormPermissions, forwarding to the instance held in _realCollection. Reads by
' index or key and enumeration go through the VBCustomCollection base, which gets the real
' enumerator and items from the three protected overrides. Changes and the count go straight to
' the real collection, so the wrapper adds only the 1-based delete index and the string handling
' on keys.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Security

Namespace Interop80

<Guid("bea06ceb-a638-4e73-803c-45411f107c6f"), ProgId("OLSysIInterop80.SecFormPermissions"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._SecFormPermissions))> _
Partial Public Class SecFormPermissions

    Inherits VBCustomCollection(Of SecFormPermission, Renlarex.OfficeLine.Security.SecFormPermission)
    Implements OLSysIInterop80.SecFormPermissions

#Region "..:: Constructors and Termination ::.."

    ''' <summary>
    ''' Sets the inner reference pointer.
    ''' </summary>
    Friend Sub New(realCollection As Renlarex.OfficeLine.Security.SecFormPermissions)
        MyBase.New(True)
        ' This one reference is what the overrides and the forwarding methods all work on, so it
        ' has to be set before anything else is called.
        _realCollection = realCollection
    End Sub

#End Region

#Region "..:: Properties ::.."

    ''' <summary>
    ''' Hidden from COM, so .NET code can unwrap the collection while COM clients cannot.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormPermissions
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
    ''' The key goes through HandleString first, then through TryGetItem.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(key As String) As Renlarex.OfficeLine.Security.SecFormPermission
        Get
            COMInteropHelper.HandleString(key)
            Return _realCollection.TryGetItem(key)
        End Get
    End Property

    ''' <summary>
    ''' The integer from the base class is passed to the real Item as is.
    ''' </summary>
    Protected Overrides ReadOnly Property DoGetRealItem(index As Integer) As Renlarex.OfficeLine.Security.SecFormPermission
        Get
            Return _realCollection.Item(index)
        End Get
    End Property

#End Region

#Region "..:: Methods ::.."

    ''' <summary>
    ''' A single method implements both the COM GetEnumerator and IEnumerable.GetEnumerator, so both
    ''' kinds of callers get the base class's enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
         Implements OLSysIInterop80._SecFormPermissions.GetEnumerator, _
                    System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator
    End Function

    ''' <summary>
    ''' The CType accepts only this assembly's SecFormPermission wrapper and raises
    ''' InvalidCastException otherwise. A Nothing argument fails at GetRealObject. The real
    ''' permission, not the wrapper, is appended.
    ''' </summary>
    Public Function bAppend(oFormPermission As OLSysIInterop80.SecFormPermission) As Boolean Implements OLSysIInterop80.SecFormPermissions.bAppend
        Dim appFormPermission = CType(oFormPermission, SecFormPermission).GetRealObject
        Return _realCollection.Append(appFormPermission)
    End Function

    ''' <summary>
    ''' Both the index branch and the key branch return the real Delete's Boolean directly. A Long
    ''' of 0 becomes -1 on the way in, and what happens then is up to the real collection.
    ''' </summary>
    Public Function bDelete(vntIndex As Object) As Boolean Implements OLSysIInterop80.SecFormPermissions.bDelete
        ' A 32-bit Integer or a Short (a VB6 Integer) counts as a 1-based index, so 3 deletes
        ' item 2. A Double or any type other than these or String returns False.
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

    Public ReadOnly Property Item(index As Object) As OLSysIInterop80.SecFormPermission Implements OLSysIInterop80.SecFormPermissions.Item
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Counts the real collection directly.
    ''' </summary>
    Public Function lCount() As Integer Implements OLSysIInterop80.SecFormPermissions.lCount
        Return _realCollection.Count()
    End Function

    ''' <summary>
    ''' A second COM name for Item; both give the same result for the same index.
    ''' </summary>
    Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.SecFormPermission Implements OLSysIInterop80.SecFormPermissions.oItem
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Every lFunction falls into Case Else and raises VB error 5, so no extra function is
    ''' available through this entry.
    ''' </summary>
    Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.SecFormPermissions.vntUniversal80
        Select Case lFunction

            Case Else
                Err.Raise(5, "OLSysIInterop80.SecFormPermissions(vntUniversal)", _
                          "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
