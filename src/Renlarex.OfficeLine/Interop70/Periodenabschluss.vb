Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports System.Collections.ObjectModel
Namespace Interop70

    ''' <summary ></summary>
    <ClassInterface(ClassInterfaceType.None)> _
    <ProgId("OLSysIInterop70.Periode")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._Periode))> _
    <Guid("b6b221c3-ddec-4754-a939-b98c51a300e0")> _
    Public Class Periode
#Enable Warning BC42105 ' Funktion erreicht nicht immer einen Wert
        Implements OLSysIInterop70.Periode

        ''' <summary>
        ''' The engine period this wrapper forwards to. No member replaces it after construction,
        ''' and no property caches a value, so every read goes to the engine.
        ''' </summary>
        Private _realPeriode As Renlarex.OfficeLine.Engine.Periode

        ' Wird innerhalt dieser Assembly instantiiert
        Friend Sub New(ByVal realPeriode As Renlarex.OfficeLine.Engine.Periode)
            ' The only constructor is Friend and takes a parameter. With no public parameterless
            ' constructor, COM clients cannot create the class by ProgId, and instances come only
            ' from this assembly.
            _realPeriode = realPeriode
        End Sub

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Periode Implements OLSysIInterop70.Periode.GetRealObject
            Get
                ' ComVisible(False) hides this member from COM clients. .NET callers use it to get
                ' back the engine object that was passed to the constructor.
                Return _realPeriode
            End Get
        End Property

        ''' <summary >
        ''' Ist der Beginn der Aktuellen Periode gültig?
        ''' Ist nur für die Aktuelle Periode relevant.
        ''' </summary>
        Public ReadOnly Property bBeginnIsValidDate() As Boolean Implements OLSysIInterop70.Periode.bBeginnIsValidDate
            Get
                Return _realPeriode.BeginnIsValidDate
            End Get
        End Property

        ''' <summary>
        ''' Ist die Periode (Monat) gesperrt?
        ''' </summary>
        Public ReadOnly Property bGesperrt() As Boolean Implements OLSysIInterop70.Periode.bGesperrt
            Get
                Return _realPeriode.IsGesperrt
            End Get
        End Property

        ''' <summary>
        ''' Startdatum der Period
        ''' </summary>
        Public ReadOnly Property dtBeginn() As Date Implements OLSysIInterop70.Periode.dtBeginn
            Get
                Return _realPeriode.Beginn
            End Get
        End Property

        ''' <summary>
        ''' Der Wert der Periode.
        ''' </summary>
        Public ReadOnly Property lPeriode() As Integer Implements OLSysIInterop70.Periode.lPeriode
            Get
                Return _realPeriode.PeriodenWert.Value
            End Get
        End Property

        ''' <summary>
        ''' Das Jahr der Periode.
        ''' </summary>
        Public ReadOnly Property nJahr() As Short Implements OLSysIInterop70.Periode.nJahr
            Get
                Return _realPeriode.Jahr
            End Get
        End Property

        ''' <summary>
        ''' Die Periode des Jahres.
        ''' </summary>
        Public ReadOnly Property nPeriode() As Short Implements OLSysIInterop70.Periode.nPeriode
            Get
                Return _realPeriode.PeriodeImJahr
            End Get
        End Property

        ''' <summary>
        ''' Bezeichnung des Jahres 
        ''' </summary>
        Public ReadOnly Property sBezeichnungJahr() As String Implements OLSysIInterop70.Periode.sBezeichnungJahr
            Get
                Return _realPeriode.BezeichnungJahr
            End Get
        End Property

        ''' <summary>
        ''' Die kurze Bezeichnung der Periode.
        ''' </summary>
        Public ReadOnly Property sBezeichnungKurz() As String Implements OLSysIInterop70.Periode.sBezeichnungKurz
            Get
                Return _realPeriode.BezeichnungKurz
            End Get
        End Property

        ''' <summary>
        ''' Langbezeichnung der Periode.
        ''' </summary>
        Public ReadOnly Property sBezeichnungPeriode() As String Implements OLSysIInterop70.Periode.sBezeichnungPeriode
            Get
                Return _realPeriode.BezeichnungPeriode
            End Get
        End Property

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.Periode.vntUniversal70
            ' Only Case Else exists, so every function number raises VB error 5 (invalid procedure
            ' call or argument) and the function never returns a value.
            Select Case lngFunction
                Case Else
                    ' Str puts a leading space before non-negative numbers and LTrim removes it.
                    ' For example, Str(12) is " 12", so the message ends in "12!".
                    Err.Raise(5, "OLSysIInterop70.Periode(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Sammlung von Periode Objekten.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._PeriodeCollection))> _
    <ProgId("OLSysIInterop70.PeriodeCollection")> _
    <Guid("0b18b74a-7c63-43eb-ba28-2e1056a06cd4")> _
    Public Class PeriodeCollection
        Inherits VBCollectionBase(Of Periode, Renlarex.OfficeLine.Engine.Periode)
        Implements OLSysIInterop70.PeriodeCollection

        Private _realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection

        ' Wird innerhalt dieser Assembly instantiiert
        Friend Sub New(ByVal realCollection As Renlarex.OfficeLine.Engine.PeriodenCollection)
            _realCollection = realCollection
        End Sub

        ''' <summary >
        ''' Zugriff auf einen Periode über die Nummer
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As OLSysIInterop70.Periode Implements OLSysIInterop70.PeriodeCollection.Item
            Get
                ' VBCollectionBase resolves the index. This member exists so Item is the default
                ' member of the COM interface.
                Return MyBase.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' This implements both IEnumerable.GetEnumerator and the COM GetEnumerator, which lets COM
        ''' clients walk the collection with For Each.
        ''' </summary>
        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator, OLSysIInterop70.PeriodeCollection.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

        Function Count() As Integer Implements OLSysIInterop70.PeriodeCollection.Count
            Return MyBase.nCount()
        End Function

        Function Exists(ByVal sKey As String) As Boolean Implements OLSysIInterop70.PeriodeCollection.Exists
            Call COMInteropHelper.HandleString(sKey)
            ' The key goes through the same HandleString call as in GetRealItem, so Exists tests
            ' the key the same way item lookup would use it.
            Return _realCollection.Contains(sKey)
        End Function

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.PeriodenCollection Implements OLSysIInterop70.PeriodeCollection.GetRealObject
            Get
                Return _realCollection
            End Get
        End Property

        ' interface implementation of VBCollectionBase(Of Periode, Engine.Periode)
        ' iterate the protected collection in VBCollectionBase(Of Periode, Engine.Periode)
        Protected Overrides ReadOnly Property GetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realCollection.GetEnumerator()
            End Get
        End Property

        ' implemenation of the indexer
        ' -> accessing item (key) in collection in VBCollectionBase(Of Periode, Engine.Periode)
        Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) As Renlarex.OfficeLine.Engine.Periode
            Get
                Call COMInteropHelper.HandleString(key)
                Return _realCollection(CType(key, PeriodenWert))
            End Get
        End Property

        ' Gibt die interne Liste an die underlying Funktionen in VBCollectionBase(Of Periode, Engine.Periode) zurück
        Protected Overrides ReadOnly Property GetRealList() As IList(Of Renlarex.OfficeLine.Engine.Periode)
            Get
                ' This returns the engine collection itself, not a copy, so the base class works
                ' on the live engine list.
                Return _realCollection
            End Get
        End Property

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.PeriodeCollection.vntUniversal70
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70._PeriodeCollection(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

End Namespace
