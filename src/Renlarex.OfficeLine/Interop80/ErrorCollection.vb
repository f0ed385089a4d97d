' Exposes an ApplicationStateInfo list of errors and warnings to COM callers as a collection of
' ErrorItem wrappers, each wrapping a stored ApplicationStateInfoItem. VBCollectionBase drives
' indexing and enumeration through the three overridden GetReal members. The Add methods all
' funnel into oAddInternal, which packs the optional format arguments and picks the error or the
' warning list. Whichever constructor is used, every member reads and writes the one
' _realCollection, and counts, the description summary and clearing are handed straight to it.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared

Namespace Interop80
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._ErrorCollection))> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.ErrorCollection")> _
<System.Runtime.InteropServices.Guid("4eab3964-ad26-4457-a5bf-2ac16117c032")> _
Partial Public Class ErrorCollection
    Inherits VBCollectionBase(Of ErrorItem, ApplicationStateInfoItem)
    Implements OLSysIInterop80.ErrorCollection

    ''' <summary>
    ''' Starts with an empty ApplicationStateInfo of its own, which is the constructor a COM client
    ''' creating the class gets.
    ''' </summary>
    Public Sub New()
        _realCollection = New ApplicationStateInfo
    End Sub
    ''' <summary>
    ''' Keeps the passed object as _realCollection, and every later call in this class works on that
    ''' object.
    ''' </summary>
    Public Sub New(ByVal realCollection As ApplicationStateInfo)
        _realCollection = realCollection
    End Sub

    ''' <summary>Gibt die zugrunde liegende Collection zurück</summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As ApplicationStateInfo
        Get
            Return _realCollection
        End Get
    End Property

#Region " Abstract implementations "
    ''' <summary>
    ''' Supplies the enumerator over the raw stored items, which the base class's enumeration works
    ''' from.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
        Get
            Return _realCollection.GetEnumerator
        End Get
    End Property

    Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As ApplicationStateInfoItem
        Get
            COMInteropHelper.HandleString(key)
            ' A string key must be numeric text. It is converted with CInt and then used as a
            ' 1-based position, so "3" reads the third item, as 3 does. "2.5" rounds to 2, and
            ' non-numeric text throws InvalidCastException.
            Return _realCollection(CInt(key) - 1)
        End Get
    End Property

    ''' <summary>
    ''' Hands the base class the list itself, so its position-based access and counting run against
    ''' the current contents.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of ApplicationStateInfoItem)
        Get
            Return _realCollection
        End Get
    End Property
#End Region

#Region " Collection Methods "
    ''' <summary>
    ''' Shadowed only to type the result as ErrorItem, and the index is resolved by the base Item.
    ''' </summary>
    Public Shadows ReadOnly Property Item(ByVal index As Object) As ErrorItem
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return MyBase.GetEnumerator()
    End Function

    Public Shadows Function nCount() As Integer
        Return MyBase.nCount()
    End Function

    Public Sub Clear() Implements OLSysIInterop80.ErrorCollection.Clear
        _realCollection.Clear()
    End Sub

    ''' <summary>
    ''' These counts come from ApplicationStateInfo itself, so each includes only the entries it
    ''' classifies as errors or as warnings respectively.
    ''' </summary>
    Public Function nErrors() As Integer Implements OLSysIInterop80.ErrorCollection.nErrors
        Return _realCollection.NumberOfErrors
    End Function

    Public Function nWarnings() As Integer Implements OLSysIInterop80.ErrorCollection.nWarnings
        Return _realCollection.NumberOfWarnings
    End Function
#End Region

#Region " Add "
    ''' <summary>
    ''' Shared by all three Add variants. Of the twelve optional arguments, only those for which
    ''' OptionalValueExist is true are kept, in parameter order with gaps closed up. Passing only
    ''' vntArg2 and vntArg5 gives a two-element array whose index 0 is vntArg2. When none is
    ''' present, args stays Nothing rather than an empty array.
    ''' </summary>
    Private Function oAddInternal(ByVal lNumber As Integer, ByVal sDescription As String, ByVal sSource As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing) As OLSysIInterop80.ErrorItem
        COMInteropHelper.HandleString(sDescription)
        COMInteropHelper.HandleString(sSource)
        Dim stateItem As ApplicationStateInfoItem
        Dim args() As Object
        Dim argList As New ArrayList
        If COMInteropHelper.OptionalValueExist(vntArg1) Then
            argList.Add(vntArg1)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg2) Then
            argList.Add(vntArg2)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg3) Then
            argList.Add(vntArg3)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg4) Then
            argList.Add(vntArg4)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg5) Then
            argList.Add(vntArg5)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg6) Then
            argList.Add(vntArg6)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg7) Then
            argList.Add(vntArg7)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg8) Then
            argList.Add(vntArg8)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg9) Then
            argList.Add(vntArg9)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg10) Then
            argList.Add(vntArg10)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg11) Then
            argList.Add(vntArg11)
        End If
        If COMInteropHelper.OptionalValueExist(vntArg12) Then
            argList.Add(vntArg12)
        End If
        If argList.Count = 0 Then
            args = Nothing
        Else
            args = argList.ToArray
        End If
        ' bWarning alone selects the target list, and both append calls receive the same number,
        ' texts and arguments. The new item is returned in a fresh ErrorItem.
        If bWarning Then
            stateItem = _realCollection.AppendWarningWithSource(lNumber, sDescription, sSource, args)
        Else
            stateItem = _realCollection.AppendErrorWithSource(lNumber, sDescription, sSource, args)
        End If
        Return New ErrorItem(stateItem)
    End Function

    ''' <summary>
    ''' Adds without a source, because String.Empty is passed as sSource. All twelve format
    ''' arguments are forwarded for oAddInternal to filter.
    ''' </summary>
    Public Function oAdd(ByVal lNumber As Integer, ByVal sDescription As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing) As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oAdd
        COMInteropHelper.HandleString(sDescription)
        Return oAddInternal(lNumber, sDescription, String.Empty, bWarning, vntArg1, vntArg2, vntArg3, vntArg4, vntArg5, vntArg6, vntArg7, vntArg8, vntArg9, vntArg10, vntArg11, vntArg12)
    End Function

    ''' <summary>
    ''' Takes an optional source but only three format arguments. bWarning defaults to False, so
    ''' omitting it records an error.
    ''' </summary>
    Public Function oAdd2(ByVal lNumber As Integer, ByVal sDescription As String, Optional ByVal sSource As String = "", Optional ByVal bWarning As Boolean = False, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing) As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oAdd2
        COMInteropHelper.HandleString(sDescription)
        COMInteropHelper.HandleString(sSource)
        Return oAddInternal(lNumber, sDescription, sSource, bWarning, vntArg1, vntArg2, vntArg3)
    End Function

    ''' <summary>
    ''' Records a VBA error object, always as an error and with no format arguments.
    ''' </summary>
    Public Function oAddErr(ByVal errObj As VBA.ErrObject, Optional ByVal sSource As String = "") As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oAddErr
        COMInteropHelper.HandleString(sSource)
        Dim nNumber As Integer
        Dim stateItem As ApplicationStateInfoItem
        Dim source As String
        ' An empty sSource falls back to the error object's own Source, so the caller's value is
        ' used only when it is non-empty.
        If sSource = String.Empty Then
            source = errObj.Source
        Else
            source = sSource
        End If
        ' Only negative numbers are stored as they are. Zero and every positive VBA error number,
        ' such as 53, are replaced by errRuntime.
        nNumber = errObj.Number
        If nNumber >= 0 Then
            nNumber = errRuntime
        End If
        stateItem = _realCollection.AppendErrorWithSource(nNumber, errObj.Description, source)
        Return New ErrorItem(stateItem)
    End Function
#End Region

#Region " Items "
    ''' <summary>
    ''' Passes the integer straight to the base Item and returns the wrapper it builds.
    ''' </summary>
    Public Function oItem(ByVal nItem As Integer) As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oItem
        Return MyBase.Item(nItem)
    End Function

    ''' <summary>
    ''' Converts the caller's 1-based number to the 0-based index GetError takes, so nItem 1 asks
    ''' for index 0. oItemWarning does the same with GetWarning.
    ''' </summary>
    Public Function oItemError(ByVal nItem As Integer) As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oItemError
        Return New ErrorItem(_realCollection.GetError(nItem - 1))
    End Function

    Public Function oItemWarning(ByVal nItem As Integer) As OLSysIInterop80.ErrorItem Implements OLSysIInterop80.ErrorCollection.oItemWarning
        Return New ErrorItem(_realCollection.GetWarning(nItem - 1))
    End Function

    ''' <summary>
    ''' The summary text is produced by ApplicationStateInfo, not assembled from the wrappers here.
    ''' </summary>
    Public Function sDescription() As String Implements OLSysIInterop80.ErrorCollection.sDescription
        Return _realCollection.GetDescriptionSummary
    End Function

    ''' <summary>
    ''' COM's _ErrorCollection.GetEnumerator is routed through here to the shadowed GetEnumerator,
    ''' so COM and .NET For Each end at the same base enumerator.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator
        Return GetEnumerator()
    End Function
    Private Function ErrorCollection_GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80._ErrorCollection.GetEnumerator
        Return Me.GetEnumerator1
    End Function
#End Region

    ''' <summary>
    ''' Each element of oErrors must convert to this ErrorItem class, because the loop variable is
    ''' typed. Its underlying ApplicationStateInfoItem is added through Add, not through AppendError
    ''' or AppendWarning. oErrors itself is only read.
    ''' </summary>
    Public Sub Merge(ByVal oErrors As OLSysIInterop80.ErrorCollection) Implements OLSysIInterop80.ErrorCollection.Merge
        Dim errorEntry As ErrorItem
        For Each errorEntry In oErrors
            _realCollection.Add(errorEntry.GetRealObject)
        Next
    End Sub

    ''' <summary>
    ''' COM-side nCount, which forwards to the shadowed public nCount so both report the same base
    ''' count.
    ''' </summary>
    Private ReadOnly Property ErrorCollection_nCount() As Integer Implements OLSysIInterop80._ErrorCollection.nCount
        Get
            Return nCount()
        End Get
    End Property

    ''' <summary>
    ''' Rejects every function number with Err.Raise error 5, putting the number in the message, so
    ''' no value is ever returned.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.ErrorCollection.vntUniversal80
        Err.Raise(5, "OLSysIInterop80.ErrorCollection(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
    End Function
End Class
End Namespace
