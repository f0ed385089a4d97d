' Wraps the security SecRules collection for COM and forwards calls to the collection passed to
' the constructor. Enumeration and item lookups by key or position reach the base collection class
' through the DoGetReal* overrides. Appending, deleting and counting call the real collection
' directly. Only this assembly's SecRule wrappers can be appended, because the rule unwrapped from
' them is what is passed to Append.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools


Namespace Interop71

    <ComDefaultInterface(GetType(OLSysIInterop71._SecRules)), Guid("40cac133-b8cb-47a2-8b49-1ddf802a11aa")>
    <ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop71.SecRules")>
    Public Class SecRules
        Inherits VBCustomCollection(Of SecRule, Security.SecRule)
        Implements OLSysIInterop71.SecRules

#Region "Constructor"

        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Security.SecRules)
            MyBase.New(True)
            _realCollection = realCollection
        End Sub

#End Region

#Region "Variables"

        ''' <summary>
        ''' The real object
        ''' </summary>
        Private ReadOnly _realCollection As Renlarex.OfficeLine.Security.SecRules

#End Region

#Region "Methods"

        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecRules
            Get
                Return _realCollection
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                ' Enumerates the real collection; the base class decides how its elements reach
                ' COM callers.
                Return _realCollection.GetEnumerator
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Security.SecRule
            Get
                COMInteropHelper.HandleString(key)

                Return _realCollection.Item(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Security.SecRule
            Get
                Return _realCollection.Item(index)
            End Get
        End Property

        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements _
            OLSysIInterop71._SecRules.GetEnumerator, System.Collections.IEnumerable.GetEnumerator

            Return MyBase.GetEnumerator
        End Function


        Public Function bAppend(ByVal oRule As OLSysIInterop71.SecRule) As Boolean Implements OLSysIInterop71._SecRules.bAppend
            ' The cast requires oRule to be this assembly's SecRule class. Any other
            ' implementation of the COM interface raises InvalidCastException. Nothing casts to
            ' Nothing, and the GetRealObject call on it then raises NullReferenceException.
            Dim tmp As Security.SecRule = CType(oRule, SecRule).GetRealObject

            Return _realCollection.Append(tmp)
        End Function

        Public Function bDelete(ByVal vntIndex As Object) As Boolean Implements OLSysIInterop71._SecRules.bDelete
            ' COM callers pass a 1-based position, so 1 deletes element 0 of the real collection.
            ' A value that is neither Integer, Short nor String falls through to False.
            If TypeOf vntIndex Is Integer OrElse TypeOf vntIndex Is Short Then
                Return _realCollection.Delete(CInt(vntIndex) - 1)
            ElseIf TypeOf vntIndex Is String Then
                COMInteropHelper.HandleString(CStr(vntIndex))

                ' A name selects the string overload of Delete on the real collection, after the
                ' same HandleString step that key lookups use.
                Return _realCollection.Delete(CStr(vntIndex))
            End If

            Return False
        End Function

        Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop71.SecRule Implements OLSysIInterop71._SecRules.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Function lCount() As Integer Implements OLSysIInterop71._SecRules.lCount
            ' Counts the real collection directly, without going through the base class.
            Return _realCollection.Count
        End Function

        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.SecRule Implements OLSysIInterop71._SecRules.oItem
            Get
                ' oItem is an alias of Item and resolves the index the same way.
                Return Item(index)
            End Get
        End Property

        ' reserviert für vbFuture

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._SecRules.vntUniversal71
            Dim nLoopA As Integer

            nLoopA = lFunction

            ' Every function number raises VB error 5, so rules define no extension functions.
            ' Err.Raise throws, so the Return below is not reached.
            Call Err.Raise(5, "OLSysIInterop71.SecRules(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

            Return Nothing
        End Function

#End Region

#Region "Properties"

#End Region
    End Class
End Namespace
