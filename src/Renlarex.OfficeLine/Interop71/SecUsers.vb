' Wraps the security SecUsers collection for COM and returns SecUser wrappers for its elements.
' Enumeration and lookups by key or position run through the DoGetReal* overrides that
' VBCustomCollection calls. Appending, deleting and counting call the real collection directly.
' oAppend creates a user from plain strings and wraps the result, and bDelete accepts either a
' 1-based position or a name.
Imports Renlarex.OfficeLine.Shared
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Security
Imports Renlarex.Core.Tools

Namespace Interop71

    <ComDefaultInterface(GetType(OLSysIInterop71._SecUsers)), Guid("6bb02115-4557-4aa2-8f67-ac373d730773")>
    <ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop71.SecUsers")>
    Public Class SecUsers
        Inherits VBCustomCollection(Of SecUser, Security.SecUser)
        Implements OLSysIInterop71.SecUsers

        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecUsers)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

        ''' <summary>
        ''' The real object
        ''' </summary>
        Private ReadOnly _realCollection As Renlarex.OfficeLine.Security.SecUsers

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUsers
            Get
                Return _realCollection
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                ' Key lookups use TryGetItem, while the position overload below uses Item.
                Return _realCollection.TryGetItem(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Security.SecUser
            Get
                Return _realCollection.Item(index)
            End Get
        End Property

        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator, _
            OLSysIInterop71._SecUsers.GetEnumerator

            Return MyBase.GetEnumerator
        End Function

        Public Function oAppend(ByVal sUser As String, _
           Optional ByVal sDisplayName As String = "", _
           Optional ByVal sDescription As String = "", _
           Optional ByVal sEmail As String = "", _
           Optional ByVal sSagePassport As String = "", _
           Optional ByVal bUsePasswordPolicy As Boolean = False) As OLSysIInterop71.SecUser Implements OLSysIInterop71._SecUsers.oAppend

            ' Each optional string is normalized as well, including the empty-string defaults used
            ' when a COM caller omits the argument.
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sDisplayName)
            COMInteropHelper.HandleString(sDescription)
            COMInteropHelper.HandleString(sEmail)
            COMInteropHelper.HandleString(sSagePassport)
            ' bUsePasswordPolicy is a Boolean and is passed on without normalization.
            Dim tmp As Security.SecUser = Me._realCollection.Append(sUser, sDisplayName, sDescription, sEmail, sSagePassport, _
                                                                    bUsePasswordPolicy)
            ' If Append returns Nothing, COM gets Nothing instead of a wrapper; otherwise a new
            ' SecUser wrapper is created around the appended user.
            If tmp Is Nothing Then
                Return Nothing
            Else
                Return New SecUser(tmp)
            End If
        End Function

        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop71._SecUsers.bDelete
            ' COM callers pass a 1-based position, so 1 deletes element 0. A value that is neither
            ' Integer, Short nor String returns False.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                ' For example, vntIndex = 3 deletes element 2. A Double such as 3.0 matches
                ' neither type test and ends in the False branch.
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))
                ' A name goes to the string overload of Delete after normalization.
                Return _realCollection.Delete(CStr(vntIndex))
            Else
                Return False
            End If
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecUser Implements OLSysIInterop71._SecUsers.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop71._SecUsers.lCount
            ' Counts the real collection directly, without going through the base class.
            Return _realCollection.Count
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecUser Implements OLSysIInterop71._SecUsers.oItem
            Get
                ' Same lookup as Item: both read through the base class Item with the Object
                ' index.
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecUsers.vntUniversal71
            Dim nLoopA As Integer

            nLoopA = nFunction

            ' Every function number raises VB error 5. Err.Raise throws, so the Return below is
            ' not reached.
            Call Err.Raise(5, "OLSysIInterop71.SecUsers(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")

            Return Nothing
        End Function
    End Class
End Namespace
