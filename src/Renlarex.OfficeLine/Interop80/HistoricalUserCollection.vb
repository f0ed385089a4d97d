' Exposes a USysSecurityUserHistorySet to COM as a collection of HistoricalUser wrappers, built on
' VBCustomCollection, which calls the DoGetReal members for enumeration and lookup. Text keys
' search by user name, numbers go to the set's own indexer, and nCount reads the set's Count.
Imports System.Collections.ObjectModel
Imports Renlarex.Core
Imports Renlarex.Core.Collections
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Engine

Namespace Interop80
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.HistUserCollection")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("12e35166-5aa5-485c-b8b2-24e52e4dd08a")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._HistUserCollection))> _
Partial Public Class HistoricalUserCollection
    Inherits VBCustomCollection(Of HistoricalUser, USysSecurityUserHistoryItem)
    Implements OLSysIInterop80.HistUserCollection

#Region " Constructor "
    ''' <summary>
    ''' constructor
    ''' </summary>
    Public Sub New(ByVal realCollection As USysSecurityUserHistorySet)
        ' There is no parameterless constructor, so COM clients cannot create this class. It
        ' always wraps a set handed in by .NET code.
        MyBase.New(True)
        _realCollection = realCollection
    End Sub
#End Region

#Region " Properties FoxCollectionBase "
    ''' <summary>Gibt die zugrunde liegende Collection zurück</summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As USysSecurityUserHistorySet
        Get
            Return _realCollection
        End Get
    End Property
#End Region

#Region " Abstract implementations CustomCollection "
    Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator
        End Get
    End Property
    Protected Overloads Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As USysSecurityUserHistoryItem
        Get
            COMInteropHelper.HandleString(key)
            ' Matches UserName ignoring case under the current culture, so "ADMIN" finds "admin".
            ' With several matches the first in set order wins, and with none FirstOrDefault
            ' yields Nothing instead of throwing.
            Return _realCollection.FirstOrDefault(Function(x) String.Compare(x.UserName, key, True) = 0)
        End Get
    End Property
    Protected Overloads Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As USysSecurityUserHistoryItem
        Get
            ' The index is passed on as given, with no 1-based adjustment made here.
            Return _realCollection(index)
        End Get
    End Property


#End Region

#Region " Publics "
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return MyBase.GetEnumerator()
    End Function
    ''' <summary>
    ''' One private method serves both the COM _HistUserCollection enumerator and the .NET
    ''' IEnumerable one, routing through GetEnumerator1 to the base enumerator.
    ''' </summary>
    Private Function HistUserCollection_GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80._HistUserCollection.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator1
    End Function
    Public Shadows ReadOnly Property Item(ByVal index As Object) As HistoricalUser
        Get
            Return MyBase.Item(index)
        End Get
    End Property
    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator
        Return MyBase.GetEnumerator()
    End Function

    ''' <summary>
    ''' Here nCount is a property rather than a function, and it counts the set directly.
    ''' </summary>
    Public ReadOnly Property nCount() As Integer Implements OLSysIInterop80.HistUserCollection.nCount
        Get
            Return _realCollection.Count
        End Get
    End Property
#End Region

#Region " Obsoletes "
    ''' <summary>
    ''' Accepts a user name or a number, since it goes through the same base Item as the public
    ''' Item.
    ''' </summary>
    Public Function oItem(ByVal vntItem As Object) As OLSysIInterop80.HistUser Implements OLSysIInterop80._HistUserCollection.oItem
        Return MyBase.Item(vntItem)
    End Function
    ''' <summary>
    ''' Raises error 5 for every function number.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.HistUserCollection.vntUniversal80
        Err.Raise(5, "OLSysIInterop80.HistUserCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
    End Function

#End Region

End Class
End Namespace
