' Wraps a string-to-string dictionary as a read-only COM collection of name/value items. The
' constructor copies each pair once into a new inner dictionary of DictionaryItem objects, so
' later changes to the source dictionary are not seen here. Lookups, counting and enumeration all
' read that inner dictionary.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports OLSysIInterop80

Namespace Interop80
    <ComDefaultInterface(GetType(_Dictionary)), ClassInterface(ClassInterfaceType.None),
     ProgId("OLSysIInterop80.Dictionary"), Guid("fc17a9fa-aa9e-44bd-b354-6079ae3b3023")>
    Public Class Dictionary
        Implements OLSysIInterop80.Dictionary

        'Nicht Interface-Member
        '----------------------
        Private _externalCollection As Dictionary(Of String, OLSysIInterop80.DictionaryItem)
        ''' <summary>
        ''' Friend, so only code in this assembly builds instances; keys stay unique because they
        ''' come from a dictionary.
        ''' </summary>
        Friend Sub New(ByVal realCollection As Dictionary(Of String, String))
            'Initialisierung der Collection
            _externalCollection = New Dictionary(Of String, OLSysIInterop80.DictionaryItem)
            For Each s As KeyValuePair(Of String, String) In realCollection
                _externalCollection.Add(s.Key, New DictionaryItem(s.Key, s.Value))
            Next
        End Sub

        ''' <summary>
        ''' The key goes through COMInteropHelper.HandleString before the lookup, the same as in
        ''' Item.
        ''' </summary>
        Public Function bExists(ByVal sKey As String) As Boolean Implements _Dictionary.bExists
            COMInteropHelper.HandleString(sKey)
            Return _externalCollection.ContainsKey(sKey)
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements _Dictionary.GetEnumerator, _
            System.Collections.IEnumerable.GetEnumerator
            ' Enumerates the values only, so a For Each loop in a COM client sees DictionaryItem
            ' objects rather than key/value pairs.
            Return CType(_externalCollection.Values.GetEnumerator(), System.Collections.IEnumerator)
        End Function

        Default Public ReadOnly Property Item(ByVal sKey As String) As OLSysIInterop80.DictionaryItem Implements _Dictionary.Item
            Get
                COMInteropHelper.HandleString(sKey)
                ' A key that is not present throws KeyNotFoundException rather than returning
                ' Nothing, so callers can test with bExists first.
                Return _externalCollection.Item(sKey)
            End Get
        End Property

        Public Function nCount() As Integer Implements _Dictionary.nCount
            Return _externalCollection.Count
        End Function

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements _
            _Dictionary.vntUniversal80
            ' Err.Raise always throws (error 5), so Return Nothing is never reached and no
            ' function number is supported.
            Err.Raise(5, "OLSysIInterop80.Dictionary(vntUniversal)", "Nicht unterstützte Funktion " & lFunction & "!")
            Return Nothing
        End Function
    End Class

End Namespace
