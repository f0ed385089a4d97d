' Exposes a fixed, string-keyed set of name/value pairs to COM clients. The Friend constructor
' copies a .NET string dictionary into DictionaryItem wrappers once, so later changes to the
' source dictionary are not seen here. Callers can test a key with bExists before reading Item.
' Enumeration hands out the DictionaryItem objects rather than the keys.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Collections

Namespace Interop70

<ClassInterface(ClassInterfaceType.None), _
    ProgId("OLSysIInterop70.Dictionary"), _
    Guid("7387b4ac-5ecc-4d63-b28a-fd4afa301444"), _
    ComDefaultInterface(GetType(OLSysIInterop70._Dictionary))> _
Public Class Dictionary
    Implements OLSysIInterop70.Dictionary

    ''' <summary>
    ''' Each entry is keyed by the source key, and its value wraps both that key and its text.
    ''' Renaming an item through DictionaryItem.Name does not change the key it is stored under, so
    ''' Item still finds it by the old name.
    ''' </summary>
    Private _externalCollection As New System.Collections.Generic.Dictionary(Of String, OLSysIInterop70.DictionaryItem)

    Friend Sub New(ByVal realCollection As System.Collections.Generic.Dictionary(Of String, String))
        For Each item As KeyValuePair(Of String, String) In realCollection
            ' Add throws on a duplicate key, but the source is itself a dictionary, so its keys
            ' are already distinct.
            _externalCollection.Add(item.Key, New DictionaryItem(item.Key, item.Value))
        Next
    End Sub

    Public Function bExists(ByVal sKey As String) As Boolean Implements OLSysIInterop70._Dictionary.bExists
        COMInteropHelper.HandleString(sKey)

        Return _externalCollection.ContainsKey(sKey)
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator
        Return _externalCollection.Values.GetEnumerator
    End Function

    Private Function OLSysIInterop70_Dictionary_GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70._Dictionary.GetEnumerator
        Return Me.GetEnumerator()
    End Function

    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator()
    End Function

    Public ReadOnly Property Item(ByVal sKey As String) As OLSysIInterop70.DictionaryItem Implements OLSysIInterop70._Dictionary.Item
        Get
            COMInteropHelper.HandleString(sKey)

            ' A key that is not present throws KeyNotFoundException instead of returning Nothing,
            ' so callers unsure of a key check bExists first.
            Return _externalCollection(sKey)
        End Get
    End Property

    Public Function nCount() As Integer Implements OLSysIInterop70._Dictionary.nCount
        Return _externalCollection.Count
    End Function

#Disable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70._Dictionary.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function id is refused with VB error 5. Str puts a leading space before a
                ' non-negative number, so 12 becomes " 12", and LTrim removes that space for the
                ' message.
                Err.Raise(5, "OLSysIInterop70.Dictionary(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function
#Enable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.
End Class
End Namespace
