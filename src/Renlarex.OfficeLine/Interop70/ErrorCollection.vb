' Wraps an engine ApplicationStateInfo as a COM-visible list of errors and warnings. Both
' constructors set the _realCollection that every member then reads and writes, and entries leave
' it wrapped in new ErrorItem objects. The add entry points oAdd, oAdd2 and oAddErr all end in the
' engine's AppendErrorWithSource or AppendWarningWithSource; the first two get there through
' oAddInternal. Item and oItem resolve through VBCollectionBase, which calls back into the GetReal
' overrides. oItemError and oItemWarning index the engine's GetError and GetWarning from 1. Counts
' and the description summary are read straight from the engine.
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Tools.COMInteropHelper
Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.InteropServices

Namespace Interop70
    <Guid("eef4a2ea-4808-4344-83d9-7e5a13fed51e"), _
        ProgId("OLSysIInterop70.ErrorCollection"), _
        ClassInterface(ClassInterfaceType.None), _
        ComDefaultInterface(GetType(OLSysIInterop70._ErrorCollection))> _
    Partial Public Class ErrorCollection
        Inherits VBCollectionBase(Of ErrorItem, ApplicationStateInfoItem)
        Implements IEnumerable
        Implements OLSysIInterop70.ErrorCollection

#Region "Constructors"
        ''' <summary>
        ''' Creates a new engine ApplicationStateInfo as the backing store.
        ''' </summary>
        Public Sub New()
            _realCollection = New ApplicationStateInfo()
        End Sub

        ''' <summary>
        ''' Uses the passed ApplicationStateInfo as the backing store instead of creating one, so
        ''' every member below reads and writes that object.
        ''' </summary>
        Public Sub New(ByVal realCollection As ApplicationStateInfo)
            _realCollection = realCollection
        End Sub
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' Hidden from COM; lets .NET code reach the engine object behind this wrapper.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As ApplicationStateInfo
            Get
                Return _realCollection
            End Get
        End Property
#End Region

#Region "Collection Base Methods"
        ''' <summary>
        ''' Engine enumerator handed to VBCollectionBase, which GetEnumerator and GetEnumerator1
        ''' below reach only through MyBase.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As ApplicationStateInfoItem
            Get
                ' The key is normalized before the engine lookup. It is numeric text read as a
                ' 1-based position, so "3" reads the third item, as 3 does.
                HandleString(key)
                ' Text that is not numeric makes CInt throw an InvalidCastException, and a key of
                ' "0" becomes position -1.
                Return _realCollection.Item(CInt(key) - 1)
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of ApplicationStateInfoItem)
            Get
                Return _realCollection
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Default member, so callers can write oErrors(1); how the index is resolved is left
        ''' entirely to VBCollectionBase.Item.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As ErrorItem Implements OLSysIInterop70.ErrorCollection.Item
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        ''' <summary>
        ''' Count as reported by VBCollectionBase; nErrors and nWarnings below instead ask the
        ''' engine for per-kind totals.
        ''' </summary>
        Function nCount() As Integer
            Return MyBase.nCount
        End Function

        ''' <summary>
        ''' Clears the engine collection directly rather than going through the base class.
        ''' </summary>
        Sub Clear() Implements OLSysIInterop70.ErrorCollection.Clear
            _realCollection.Clear()
        End Sub

        Function nErrors() As Integer Implements OLSysIInterop70.ErrorCollection.nErrors
            Return _realCollection.NumberOfErrors
        End Function

        Function nWarnings() As Integer Implements OLSysIInterop70.ErrorCollection.nWarnings
            Return _realCollection.NumberOfWarnings
        End Function

        ''' <summary>
        ''' Shared worker for oAdd and oAdd2. It first packs the optional arguments, then bWarning
        ''' picks the engine call.
        ''' </summary>
        Private Function oAddInternal(ByVal lNumber As Integer, ByVal sDescription As String, ByVal sSource As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, _
Optional ByVal vntArg2 As Object = Nothing, _
Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, _
Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, _
Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, _
Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, _
Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing _
) As OLSysIInterop70.ErrorItem
            HandleString(sDescription)
            HandleString(sSource)
            Dim oError As ApplicationStateInfoItem
            Dim arrErrorsArguments() As Object
            'Ein Array fuer die Argumente erstellen.
            Dim arrTemp As New ArrayList
            If COMInteropHelper.OptionalValueExist(vntArg1) Then arrTemp.Add(vntArg1)
            If COMInteropHelper.OptionalValueExist(vntArg2) Then arrTemp.Add(vntArg2)
            If COMInteropHelper.OptionalValueExist(vntArg3) Then arrTemp.Add(vntArg3)
            If COMInteropHelper.OptionalValueExist(vntArg4) Then arrTemp.Add(vntArg4)
            If COMInteropHelper.OptionalValueExist(vntArg5) Then arrTemp.Add(vntArg5)
            If COMInteropHelper.OptionalValueExist(vntArg6) Then arrTemp.Add(vntArg6)
            If COMInteropHelper.OptionalValueExist(vntArg7) Then arrTemp.Add(vntArg7)
            If COMInteropHelper.OptionalValueExist(vntArg8) Then arrTemp.Add(vntArg8)
            If COMInteropHelper.OptionalValueExist(vntArg9) Then arrTemp.Add(vntArg9)
            If COMInteropHelper.OptionalValueExist(vntArg10) Then arrTemp.Add(vntArg10)
            If COMInteropHelper.OptionalValueExist(vntArg11) Then arrTemp.Add(vntArg11)
            If COMInteropHelper.OptionalValueExist(vntArg12) Then arrTemp.Add(vntArg12)
            ' With no arguments at all, the engine receives Nothing rather than an empty array.
            If arrTemp.Count = 0 Then
                arrErrorsArguments = Nothing
            Else
                arrErrorsArguments = arrTemp.ToArray
            End If

            ' bWarning alone decides which engine call records the entry; number, description,
            ' source and arguments go to both in the same way.
            If bWarning Then
                oError = _realCollection.AppendWarningWithSource(lNumber, _
                        sDescription, _
                        sSource, _
                        arrErrorsArguments)
            Else
                oError = _realCollection.AppendErrorWithSource(lNumber, _
                        sDescription, _
                        sSource, _
                        arrErrorsArguments)
            End If
            ' A fresh ErrorItem wraps the engine item that the Append call returned.
            Return New ErrorItem(oError)
        End Function

        ''' <summary>
        ''' Adds an entry without a source: String.Empty is passed to oAddInternal, and all twelve
        ''' optional arguments are forwarded unchanged.
        ''' </summary>
        Function oAdd(ByVal lNumber As Integer, ByVal sDescription As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, _
Optional ByVal vntArg2 As Object = Nothing, _
Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, _
Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, _
Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, _
Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, _
Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing _
) As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oAdd
            HandleString(sDescription)
            Return oAddInternal(lNumber, sDescription, String.Empty, bWarning, vntArg1, vntArg2, vntArg3, vntArg4, vntArg5, vntArg6, vntArg7, vntArg8, vntArg9, vntArg10, vntArg11, vntArg12)
        End Function

        ''' <summary>
        ''' Like oAdd, but takes a source and only three message arguments. bWarning defaults to
        ''' False, so oAdd2(n, "text") records an error with an empty source.
        ''' </summary>
        Function oAdd2(ByVal lNumber As Integer, ByVal sDescription As String, Optional ByVal sSource As String = "", Optional ByVal bWarning As Boolean = False, _
                       Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing) As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oAdd2
            HandleString(sDescription)
            HandleString(sSource)

            Return oAddInternal(lNumber, sDescription, sSource, bWarning, vntArg1, vntArg2, vntArg3)
        End Function

        ''' <summary>
        ''' Appended / liest einen VBA Error aus der Collection. Nur Fehler können direkt aus der VBA-Laufzeit bezogen werden, Warnings gibt es nicht.
        ''' </summary>
        Function oAddErr(ByVal errObj As VBA.ErrObject, Optional ByVal sSource As String = "") As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oAddErr
            HandleString(sSource)

            Dim number As Integer
            Dim item As ApplicationStateInfoItem
            Dim source As String
            ' An explicit source wins. Only an sSource that is empty when checked after
            ' HandleString falls back to the Source of the VBA error object.
            If sSource = String.Empty Then
                source = errObj.Source
            Else
                source = sSource
            End If
            ' Any non-negative VBA number, including 0, is replaced by errRuntime, while negative
            ' numbers are kept: 13 becomes errRuntime, and -5 stays -5.
            number = errObj.Number
            If number >= 0 Then
                number = errRuntime
            End If
            ' The entry is always recorded as an error, never as a warning, and no message
            ' arguments are passed.
            item = _realCollection.AppendErrorWithSource(number, errObj.Description, source)
            Return New ErrorItem(item)
        End Function

        ''' <summary>
        ''' ersetzt TYPE-Feld aus VB6
        ''' </summary>
        Function oItem(ByVal nItem As Integer) As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oItem
            ' Unlike oItemError and oItemWarning, nItem goes unchanged to VBCollectionBase.Item,
            ' which decides how it is read.
            Return MyBase.Item(nItem)
        End Function

        Function oItemError(ByVal nItem As Integer) As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oItemError
            ' nItem is 1-based here: oItemError(1) reads GetError(0).
            Return New ErrorItem(_realCollection.GetError(nItem - 1))
        End Function

        Function oItemWarning(ByVal nItem As Integer) As OLSysIInterop70.ErrorItem Implements OLSysIInterop70.ErrorCollection.oItemWarning
            ' The same 1-based shift applies: oItemWarning(1) reads GetWarning(0).
            Return New ErrorItem(_realCollection.GetWarning(nItem - 1))
        End Function

        Function sDescription() As String Implements OLSysIInterop70.ErrorCollection.sDescription
            ' The summary text comes entirely from the engine's GetDescriptionSummary; nothing is
            ' formatted here.
            Return _realCollection.GetDescriptionSummary()
        End Function

        ''' <summary>
        ''' Implements the COM interface's enumerator by forwarding to GetEnumerator, so .NET and
        ''' COM iteration take the same path.
        ''' </summary>
        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements OLSysIInterop70._ErrorCollection.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Merge(ByVal oErrors As OLSysIInterop70.ErrorCollection) Implements OLSysIInterop70.ErrorCollection.Merge
            ' Each element of oErrors is cast to the ErrorItem class, so the source must yield
            ' ErrorItem wrappers. The engine object of each is then appended with Add, which
            ' bypasses AppendErrorWithSource and AppendWarningWithSource.
            For Each oError As ErrorItem In oErrors
                _realCollection.Add(oError.GetRealObject)
            Next
        End Sub

        ''' <summary>
        ''' returned die Anzahl der gespeicherten Errors
        ''' </summary>
        Private ReadOnly Property nCount1() As Integer Implements OLSysIInterop70._ErrorCollection.nCount
            Get
                ' Private, yet COM clients reach it through the _ErrorCollection interface it
                ' implements; it forwards to nCount.
                Return nCount()
            End Get
        End Property

        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.ErrorCollection.vntUniversal70

            ' Only Case Else exists, so every function number raises run-time error 5. LTrim
            ' strips the leading blank that Str puts before non-negative numbers: Str(7) gives "
            ' 7", and the message shows 7.
            Select Case lngFunction

                Case Else
                    Err.Raise(5, _
                      "OLSysIInterop70.ErrorCollection(vntUniversal)", _
                      "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select

            Return Nothing
        End Function
    End Class
End Namespace
