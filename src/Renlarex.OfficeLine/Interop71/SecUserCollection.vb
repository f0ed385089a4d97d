' Wraps a security SecUserCollection for COM as a collection of SecUser wrappers that offers
' counting, enumeration and item lookup but no add or delete. It derives from VBCollectionBase
' rather than VBCustomCollection and supplies the base with the real collection through
' GetRealEnumerator, GetRealItem and GetRealList. SecUser.colDeputeed creates instances around the
' result of GetDeputeedUsers.
Imports Renlarex.OfficeLine.Shared
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools


Namespace Interop71
    ''' <summary>
    ''' Diese Collection ist eng mit der Klasse SecUser verbunden, denn was macht sie anderes als SecUsers zu "sammeln".
    ''' </summary>
    <ProgId("OLSysIInterop71.SecUserCollection"), ComDefaultInterface(GetType(OLSysIInterop71._SecUserCollection)), Guid("e3f572ce-74ee-4ef6-943c-a0d961d4d339")>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class SecUserCollection
        Inherits VBCollectionBase(Of SecUser, Security.SecUser)
        Implements OLSysIInterop71.SecUserCollection

        ''' <summary>
        ''' The real object, where all calls are delegated to.
        ''' </summary>
        Private ReadOnly _realCollection As Renlarex.OfficeLine.Security.SecUserCollection

        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecUserCollection)
            _realCollection = realCollection
        End Sub

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecUserCollection
            Get
                Return _realCollection
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Security.SecUser
            Get
                COMInteropHelper.HandleString(key)
                ' Looks the normalized key up through the real collection's default indexer.
                Return _realCollection(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Security.SecUser)
            Get
                ' Returns the real collection itself as the list, so the base works on its live
                ' contents and not on a snapshot. This requires the real collection to implement
                ' IList(Of Security.SecUser).
                Return _realCollection
            End Get
        End Property


        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements _
               OLSysIInterop71._SecUserCollection.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecUser Implements OLSysIInterop71._SecUserCollection.Item
            Get
                ' The index is typed Object so that a COM Variant can be passed; resolving it is
                ' left to the base Item.
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function Count() As Integer Implements OLSysIInterop71._SecUserCollection.Count
            ' Counts the real collection directly, without going through the base class.
            Return _realCollection.Count
        End Function

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecUserCollection.vntUniversal71
            Dim nLoopA As Integer

            nLoopA = lFunction

            ' Every function number raises VB error 5 (invalid procedure call or argument).
            Call Err.Raise(5, "OLSysIInterop71.SecUserCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

            Return Nothing
        End Function

    End Class
End Namespace
