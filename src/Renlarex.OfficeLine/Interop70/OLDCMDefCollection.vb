' Holds OLDCMDef objects keyed by their sName, using KeyedCollection for both the name lookup and
' the positional storage. Names compare case-insensitively under the invariant culture. The COM
' Item accepts either a name or a 1-based position.
Imports System.Collections.ObjectModel
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop70
    ''' <summary>
    ''' Diese Collection nimmt die OLDCMDef Objekte auf
    ''' </summary>
    <Guid("7bb8b343-dd0e-4e94-9ae8-8af76a33e9e8")> _
    <ProgId("OLSysIInterop70.OLDCMDefCollection")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._OLDCMDefCollection))> _
    Public Class OLDCMDefCollection
        Inherits KeyedCollection(Of String, OLDCMDef)
        Implements OLSysIInterop70.OLDCMDefCollection

        Public Sub New()
            ' Passing True makes the comparer ignore case. "Feld" and "FELD" therefore address the
            ' same entry, and adding both raises an ArgumentException.
            MyBase.New(StringComparer.Create(System.Globalization.CultureInfo.InvariantCulture, True))
        End Sub
        Protected Overrides Function GetKeyForItem(ByVal item As OLDCMDef) As String
            ' KeyedCollection calls this when an item is added, so the item's sName at that moment
            ' becomes its key.
            Return item.sName
        End Function

        ''' <summary>
        ''' returned ein Element aus der Collection. Die Schlüssel entsprechen den Felder-Namen
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.OLDCMDef Implements OLSysIInterop70.OLDCMDefCollection.Item
            Get
                ' Only a String index is treated as a key; "2" is looked up as a name, not as
                ' position 2. Any other value goes through CInt and is read as a 1-based position,
                ' so 1 reads Items(0).
                If TypeOf index Is String Then
                    Return MyBase.Item(CType(index, String))
                Else
                    Return MyBase.Items(CInt(index) - 1)
                End If
            End Get
        End Property

        ''' <summary>
        ''' returned die Anzahl Elemente
        ''' </summary>
        Public Function Count() As Integer Implements OLSysIInterop70.OLDCMDefCollection.Count
            Return MyBase.Count
        End Function

        ''' <summary>
        ''' returned ein Enumerator
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop70.OLDCMDefCollection.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.OLDCMDefCollection.vntUniversal70
            ' Returns Nothing for every function number and, unlike the other collections, raises
            ' no error.
            Return Nothing
        End Function
    End Class
End Namespace
