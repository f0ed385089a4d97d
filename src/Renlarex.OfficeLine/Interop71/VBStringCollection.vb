' Wraps an ordered string-to-string dictionary so COM callers can use it through the
' StringCollection interface. Values go in under an optional key and come back by key or by
' one-based position; entries are removed by one-based position, and both enumerators walk only
' the values. The dictionary is either created empty or supplied by the caller. GetRealObject
' returns that same instance, so .NET code and COM callers see each other's changes.
' vntUniversal71 accepts no function number.
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Collections

Namespace Interop71
<System.Runtime.InteropServices.Guid("679e1848-2d4d-481f-8cc9-c409e5e99f8d")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._StringCollection))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop71.StringCollection")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class VBStringCollection
    Implements OLSysIInterop71.StringCollection

    Private _realCollection As GenericOrderedDictionary(Of String, String)

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As GenericOrderedDictionary(Of String, String)
        Get
            Return _realCollection
        End Get
    End Property

    Public Sub New()
        _realCollection = New GenericOrderedDictionary(Of String, String)
    End Sub

    Public Sub New(ByVal realCollection As GenericOrderedDictionary(Of String, String))
        _realCollection = realCollection
    End Sub

    Public Sub Add(value As String, Optional ByVal key As String = Nothing) Implements OLSysIInterop71._StringCollection.Add
        COMInteropHelper.HandleString(key)
        ' The dictionary takes the key first, although the COM signature puts the value first.
        _realCollection.Add(key, value)
    End Sub

    Public Function Count() As Integer Implements OLSysIInterop71._StringCollection.Count
        Return _realCollection.Count
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return _realCollection.Values.GetEnumerator()
    End Function

    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop71._StringCollection.GetEnumerator

        Return _realCollection.Values.GetEnumerator()

    End Function

    Public ReadOnly Property Item(ByVal index As Object) As String Implements OLSysIInterop71._StringCollection.Item

        Get
            ' A missing index becomes the empty-string key, so Item(Nothing) is a key lookup, not
            ' a positional one.
            If (index Is Nothing) Then index = String.Empty
            If (TypeOf (index) Is String) Then Return _realCollection(CStr(index))
            ' Any non-string index is converted to Integer and shifted from COM's one-based
            ' numbering, so Item(1) reads position 0, the first value added.
            Return _realCollection(CInt(index) - 1)


        End Get
    End Property

    Public Sub Remove(index As Integer) Implements OLSysIInterop71._StringCollection.Remove
        ' Uses the same one-based convention as Item, so Remove(1) drops the first entry.
        _realCollection.RemoveAt(index - 1)
    End Sub

    Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._StringCollection.vntUniversal71

        Select Case lFunction

            Case Else
                ' Error 5 is VB's invalid procedure call error, raised here for every lFunction
                ' value.
                Err.Raise(5, "OLSysIInterop71.StringCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
        End Select

    End Function


End Class
End Namespace
