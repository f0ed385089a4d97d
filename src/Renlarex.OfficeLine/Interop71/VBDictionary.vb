Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop71

    ''' <summary>
    ''' Interop class for a collection of string values with string keys.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.Dictionary")>
    <Guid("9d536ca0-111b-4ba8-88ad-9e223c71bbe1")>
    <ComDefaultInterface(GetType(OLSysIInterop71._Dictionary))>
    Public Class Dictionary
        Implements OLSysIInterop71.Dictionary

        ''' <summary>
        ''' Keyed by the original names. Enumeration yields DictionaryItem objects, not keys.
        ''' </summary>
        Private _externalCollection As New System.Collections.Generic.Dictionary(Of String, OLSysIInterop71.DictionaryItem)

        ''' <summary>
        ''' Creates a new instance from a Dictionary of strings.
        ''' </summary>
        ''' <param name="realCollection">The Dictionary from which to create a new instance.</param>
        Friend Sub New(realCollection As System.Collections.Generic.Dictionary(Of String, String))
            ' Copies every pair into a new DictionaryItem, so later changes to realCollection are
            ' not seen. The keys come from a Dictionary, so Add never meets a duplicate or Nothing
            ' key.
            For Each valueInfo In realCollection
                Me._externalCollection.Add(valueInfo.Key, New DictionaryItem(valueInfo.Key, valueInfo.Value))
            Next
        End Sub

        ''' <summary>
        ''' Determines whether the specified key is present in the collection.
        ''' </summary>
        ''' <param name="sKey">The key to check.</param>
        ''' <returns>True if the key was found; otherwise false.</returns>
        Public Function bExists(sKey As String) As Boolean Implements OLSysIInterop71._Dictionary.bExists
            COMInteropHelper.HandleString(sKey)
            Return _externalCollection.ContainsKey(sKey)
        End Function

        ''' <summary>
        ''' Gets an enumerator for the collection.
        ''' </summary>
        ''' <returns>An enumerator to enumerate through the collection.</returns>
        Public Function GetEnumerator() As IEnumerator Implements OLSysIInterop71._Dictionary.GetEnumerator, IEnumerable.GetEnumerator
            ' A VB6 For Each receives DictionaryItem objects. Read Name to get the key.
            Return _externalCollection.Values.GetEnumerator()
        End Function

        ''' <summary>
        ''' Gets the string value for a specified key.
        ''' </summary>
        ''' <param name="sKey">The desired key.</param>
        ''' <returns>The corresponding value.</returns>
        Public ReadOnly Property Item(sKey As String) As OLSysIInterop71.DictionaryItem Implements OLSysIInterop71._Dictionary.Item
            Get
                COMInteropHelper.HandleString(sKey)
                ' A missing key throws KeyNotFoundException. Use bExists first to avoid it.
                Return _externalCollection(sKey)
            End Get
        End Property

        Public Function nCount() As Integer Implements OLSysIInterop71._Dictionary.nCount
            Return _externalCollection.Count
        End Function

        <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._Dictionary.vntUniversal71

            ' Error 5 reaches the VB6 caller as a runtime error for every function number. The
            ' Return below is never reached.
            Err.Raise(5, "OLSysIInterop71.Dictionary(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Represents an extended COM interop string item.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.DictionaryItem")>
    <Guid("ba8b91a9-34ab-41c1-a01c-4652d0415aab")>
    <ComDefaultInterface(GetType(OLSysIInterop71._DictionaryItem))>
    Public Class DictionaryItem
        Implements OLSysIInterop71.DictionaryItem

        Private _realName As String
        Private _realValue As String

        Friend Sub New(realName As String, realValue As String)
            COMInteropHelper.HandleString(realName)
            COMInteropHelper.HandleString(realValue)
            Me._realName = realName
            Me._realValue = realValue
        End Sub

        ''' <summary>
        ''' Setting Name does not rename the dictionary key. Item still finds the entry under its
        ''' original name.
        ''' </summary>
        Public Property Name As String Implements OLSysIInterop71._DictionaryItem.Name
            Get
                Return _realName
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realName = value
            End Set
        End Property

        Public Property value As String Implements OLSysIInterop71._DictionaryItem.value
            Get
                Return _realValue
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                _realValue = value
            End Set
        End Property

        <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._DictionaryItem.vntUniversal71

            ' Raises error 5 for every function number.
            Err.Raise(5, "OLSysIInterop71.DictionaryItem(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            Return Nothing
        End Function

    End Class

End Namespace
