' Makes an ordered, string-keyed dictionary of strings usable from COM like a VBA Collection: Add
' puts the value first and the key second, Item takes a key or a 1-based position, and Remove
' takes a 1-based position. The dictionary given to the constructor is kept by reference, and
' GetRealObject gives that same instance back, so .NET code sees everything COM clients add or
' remove.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Collections

Namespace Interop70

''' <summary>
''' Hilfs-Klasse zum Umhüllen von <see cref="GenericOrderedDictionary(Of String, String)"/> 
''' in ein COM-Kompatibles Objekt.
''' </summary>
<Guid("c3ff1b66-6d5f-4862-acba-0b531441d6e8"), _
    ComDefaultInterface(GetType(OLSysIInterop70._StringCollection)), _
    ProgId("OLSysIInterop70.StringCollection"), _
    ClassInterface(ClassInterfaceType.None)> _
Public Class VBStringCollection
    Implements OLSysIInterop70.StringCollection

    Private _realCollection As GenericOrderedDictionary(Of String, String)

    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As GenericOrderedDictionary(Of String, String)
        Get
            Return _realCollection
        End Get
    End Property

    Public Sub New()
        _realCollection = New GenericOrderedDictionary(Of String, String)()
    End Sub

    Public Sub New(ByVal realCollection As GenericOrderedDictionary(Of String, String))
        _realCollection = realCollection
    End Sub

    ''' <summary>
    ''' Only the key goes through HandleString; the value is stored as passed.
    ''' </summary>
    Public Sub Add(ByVal value As String, Optional ByVal key As String = Nothing) Implements OLSysIInterop70._StringCollection.Add
        COMInteropHelper.HandleString(key)
        _realCollection.Add(key, value)
    End Sub

    Public Function Count() As Integer Implements OLSysIInterop70._StringCollection.Count
        Return _realCollection.Count
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return _realCollection.Values.GetEnumerator()
    End Function

    ''' <summary>
    ''' Returns the same enumerator as GetEnumerator. COM enumeration uses this one and yields the
    ''' string values in stored order, not the keys.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return _realCollection.Values.GetEnumerator()
    End Function

    Private Function COMEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._StringCollection.GetEnumerator
        Return Me.GetEnumerator1()
    End Function

    Public ReadOnly Property Item(ByVal index As Object) As String Implements OLSysIInterop70._StringCollection.Item
        Get
            If index Is Nothing Then
                index = String.Empty
            End If
            ' The index type decides the lookup. A String, or a Nothing index already turned into
            ' a string, is a key. Any other value goes through CInt and becomes zero-based, so
            ' Item(2) reads position 1.
            If TypeOf index Is String Then
                Return _realCollection(CStr(index))
            Else
                Return _realCollection(CInt(index) - 1)
            End If
        End Get
    End Property

    Public Sub Remove(ByVal index As Integer) Implements OLSysIInterop70._StringCollection.Remove
        ' Positions are 1-based, so Remove(1) removes the first entry.
        _realCollection.RemoveAt(index - 1)
    End Sub


#Disable Warning BC42105  'Functions cannot return a value since not all paths return a value.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70._StringCollection.vntUniversal70
        Select Case lngFunction
            Case Else
                Err.Raise(5, "OLSysIInterop70.StringCollection(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function
#Enable Warning BC42105  'Functions cannot return a value since not all paths return a value.
End Class
End Namespace
