' Presents an ordered, string-keyed dictionary of Integer values to COM clients in VBA Collection
' style, with Add(value, key) and 1-based positions for Item and Remove. Item also takes a string
' key. The dictionary given to the constructor is used directly, and GetRealObject returns that
' same instance to .NET code, so the COM side and the .NET side share one set of entries.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Collections

Namespace Interop70

<ClassInterface(ClassInterfaceType.None), _
    ComDefaultInterface(GetType(OLSysIInterop70._Int32Collection)), _
    ProgId("OLSysIInterop70.Int32Collection"), _
    Guid("4813eed4-1d9d-43e5-96a8-c3497f97e27e")> _
Public Class VBInt32Collection
    Implements OLSysIInterop70.Int32Collection

    Private _realCollection As GenericOrderedDictionary(Of String, Integer)

    <ComVisible(False)> _
       Public ReadOnly Property GetRealObject() As GenericOrderedDictionary(Of String, Integer)
        Get
            Return _realCollection
        End Get
    End Property

    Public Sub New()
        _realCollection = New GenericOrderedDictionary(Of String, Integer)()
    End Sub

    Public Sub New(ByVal realCollection As GenericOrderedDictionary(Of String, Integer))
        _realCollection = realCollection
    End Sub

    ''' <summary>
    ''' The key is optional. It goes through HandleString and is then passed, possibly as Nothing,
    ''' to the dictionary's Add.
    ''' </summary>
    Public Sub Add(ByVal value As Integer, Optional ByVal key As String = Nothing) Implements OLSysIInterop70._Int32Collection.Add
        COMInteropHelper.HandleString(key)
        _realCollection.Add(key, value)
    End Sub

    Public Function Count() As Integer Implements OLSysIInterop70._Int32Collection.Count
        Return _realCollection.Count
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return _realCollection.Values.GetEnumerator()
    End Function

    ''' <summary>
    ''' Identical to GetEnumerator. The COM interface's enumerator comes from here and yields only
    ''' the Integer values, in stored order.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return _realCollection.Values.GetEnumerator()
    End Function

    Private Function COMEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._Int32Collection.GetEnumerator
        Return Me.GetEnumerator1()
    End Function

    Public ReadOnly Property Item(ByVal index As Object) As Integer Implements OLSysIInterop70._Int32Collection.Item
        Get
            If index Is Nothing Then
                index = String.Empty
            End If

            ' A Nothing index was already turned into a string, so it is looked up as a key, not a
            ' position. Any other non-string index goes through CInt and then has 1 subtracted, so
            ' Item(3) reads position 2.
            If TypeOf index Is String Then
                Return _realCollection(CStr(index))
            Else
                Return _realCollection(CInt(index) - 1)
            End If
        End Get
    End Property

    Public Sub Remove(ByVal index As Integer) Implements OLSysIInterop70._Int32Collection.Remove
        ' Remove(1) removes the first entry; there is no removal by key.
        _realCollection.RemoveAt(index - 1)
    End Sub

#Disable Warning BC42105  'Functions cannot return a value since not all paths return a value.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) _
        As Object Implements OLSysIInterop70._Int32Collection.vntUniversal70
        Select Case lngFunction
            Case Else
                Err.Raise(5, "OLSysIInterop70.Int32Collection(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function
#Enable Warning BC42105  'Functions cannot return a value since not all paths return a value.

End Class
End Namespace
