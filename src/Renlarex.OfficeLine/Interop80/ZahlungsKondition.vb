Imports Renlarex.OfficeLine.Engine.ZahlungsKondition
Imports OLSysIInterop80

Namespace Interop80

''' <summary>
''' Wraps one Engine.Zahlungskondition. Every property reads or writes the engine object directly
''' and keeps no copy of its own, so GetRealObject sees every change made through COM.
''' </summary>
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.Zahlungskondition")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("3d337c6d-0d4c-47a5-b52c-a8faaf519b4f")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(_Zahlungskondition))> _
Public Class Zahlungskondition
    Implements OLSysIInterop80.Zahlungskondition

    ''' <summary>
    ''' Holds the engine object that every member reads and writes. A constructor sets it once and
    ''' nothing here reassigns it. If Nothing is passed to the wrapping constructor, each later
    ''' property access fails with a NullReferenceException.
    ''' </summary>
    Private _realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition

    ''' <summary>
    ''' COM clients need this public parameterless constructor to create a payment term. It starts
    ''' from a new engine object.
    ''' </summary>
    Public Sub New()
        ' This wrapper sets no initial values, so a new payment term starts with whatever the
        ' engine class's own constructor gives it.
        _realZahlungskondition = New Renlarex.OfficeLine.Engine.Zahlungskondition
    End Sub

    ''' <summary>
    ''' COM activation can use only a public parameterless constructor, so this overload serves .NET
    ''' code that already holds an engine object. It stores that reference without any check.
    ''' </summary>
    Public Sub New(ByVal realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition)
        _realZahlungskondition = realZahlungskondition
    End Sub

    ''' <summary>
    ''' This property is hidden from COM. It lets .NET callers reach the wrapped engine object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Zahlungskondition
        Get
            ' Returns the stored reference itself, so .NET code that changes the result also
            ' changes what COM clients read next.
            Return _realZahlungskondition
        End Get
    End Property

    ''' <summary>
    ''' The discount percentage is passed through as Decimal with no range check in this wrapper.
    ''' </summary>
    Public Property cSkontoprozent1() As Decimal Implements _Zahlungskondition.cSkontoprozent1
        Get
            Return _realZahlungskondition.Skontoprozent1
        End Get
        Set(ByVal Value As Decimal)
            _realZahlungskondition.Skontoprozent1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Works the same way as cSkontoprozent1 but against the second engine property. The two
    ''' percentages are independent, and nothing here relates one to the other.
    ''' </summary>
    Public Property cSkontoprozent2() As Decimal Implements _Zahlungskondition.cSkontoprozent2
        Get
            Return _realZahlungskondition.Skontoprozent2
        End Get
        Set(ByVal Value As Decimal)
            _realZahlungskondition.Skontoprozent2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The Date is stored as given, with no range check and no default applied in this wrapper.
    ''' </summary>
    Public Property dtZessionDatum() As Date Implements _Zahlungskondition.dtZessionDatum
        Get
            Return _realZahlungskondition.ZessionDatum
        End Get
        Set(ByVal Value As Date)
            _realZahlungskondition.ZessionDatum = Value
        End Set
    End Property

    ''' <summary>
    ''' The COM name and the engine name differ here: nKKGueltigkeit reads and writes
    ''' KreditkarteGueltigkeit, and the Short passes through without conversion.
    ''' </summary>
    Public Property nKKGueltigkeit() As Short Implements _Zahlungskondition.nKKGueltigkeit
        Get
            Return _realZahlungskondition.KreditkarteGueltigkeit
        End Get
        Set(ByVal Value As Short)
            _realZahlungskondition.KreditkarteGueltigkeit = Value
        End Set
    End Property

    ''' <summary>
    ''' nZession and dtZessionDatum write separate engine properties, so setting one leaves the
    ''' other unchanged.
    ''' </summary>
    Public Property nZession() As Short Implements _Zahlungskondition.nZession
        Get
            Return _realZahlungskondition.Zession
        End Get
        Set(ByVal Value As Short)
            _realZahlungskondition.Zession = Value
        End Set
    End Property

    Public Property sAzv() As String Implements _Zahlungskondition.sAzv
        Get
            ' String getters return the engine value directly. HandleString runs only on the write
            ' path, so a value that is read never passes through it.
            Return _realZahlungskondition.Azv
        End Get
        Set(ByVal Value As String)
            ' Every string setter passes the value through HandleString before storing it, and a
            ' new string property should keep that step. Numeric and date setters store the value
            ' as given.
            Core.Tools.COMInteropHelper.HandleString(Value)
            ' The assignment comes after HandleString, so the engine receives Value in whatever
            ' state it is in once that call returns.
            _realZahlungskondition.Azv = Value
        End Set
    End Property

    Public Property sInkassoart() As String Implements _Zahlungskondition.sInkassoart
        Get
            Return _realZahlungskondition.Inkassoart
        End Get
        Set(ByVal Value As String)
            ' Uses the same write order as sAzv: HandleString first, then the engine property.
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.Inkassoart = Value
        End Set
    End Property

    Public Property sKKGenehmigung() As String Implements _Zahlungskondition.sKKGenehmigung
        Get
            ' The COM sKK names map to engine Kreditkarte names, here KreditkarteGenehmigung, and
            ' the other sKK properties follow the same pattern.
            Return _realZahlungskondition.KreditkarteGenehmigung
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.KreditkarteGenehmigung = Value
        End Set
    End Property

    Public Property sKKGesellschaft() As String Implements _Zahlungskondition.sKKGesellschaft
        Get
            Return _realZahlungskondition.KreditkarteGesellschaft
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.KreditkarteGesellschaft = Value
        End Set
    End Property

    Public Property sKKInhaber() As String Implements _Zahlungskondition.sKKInhaber
        Get
            Return _realZahlungskondition.KreditkarteInhaber
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.KreditkarteInhaber = Value
        End Set
    End Property

    ''' <summary>
    ''' sKKNummer maps to KreditkarteNummer. This wrapper applies no formatting or masking, so the
    ''' string reaches the engine as HandleString leaves it.
    ''' </summary>
    Public Property sKKNummer() As String Implements _Zahlungskondition.sKKNummer
        Get
            Return _realZahlungskondition.KreditkarteNummer
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.KreditkarteNummer = Value
        End Set
    End Property

    Public Property sNettobedingung() As String Implements _Zahlungskondition.sNettobedingung
        Get
            Return _realZahlungskondition.Nettobedingung
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.Nettobedingung = Value
        End Set
    End Property

    Public Property sSkontobedingung1() As String Implements _Zahlungskondition.sSkontobedingung1
        Get
            Return _realZahlungskondition.Skontobedingung1
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.Skontobedingung1 = Value
        End Set
    End Property

    Public Property sSkontobedingung2() As String Implements _Zahlungskondition.sSkontobedingung2
        Get
            Return _realZahlungskondition.Skontobedingung2
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.Skontobedingung2 = Value
        End Set
    End Property

    Public Property sVertreter() As String Implements _Zahlungskondition.sVertreter
        Get
            Return _realZahlungskondition.Vertreter
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            _realZahlungskondition.Vertreter = Value
        End Set
    End Property

    ''' <summary>
    ''' The COM name sZahlungskond maps to the engine property Schluessel, not to a property with a
    ''' matching name.
    ''' </summary>
    Public Property sZahlungskond() As String Implements _Zahlungskondition.sZahlungskond
        Get
            Return _realZahlungskondition.Schluessel
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            ' Because the setter writes Schluessel, a value set through sZahlungskond is what
            ' GetRealObject.Schluessel returns afterwards.
            _realZahlungskondition.Schluessel = Value
        End Set
    End Property

    Public Property sZessionar() As String Implements _Zahlungskondition.sZessionar
        Get
            Return _realZahlungskondition.Zessionar
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)
            ' sZessionar writes the engine's Zessionar, which is stored separately from nZession
            ' and dtZessionDatum.
            _realZahlungskondition.Zessionar = Value
        End Set
    End Property

    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _Zahlungskondition.vntUniversal80
        ' The only branch is Case Else, so lFunction is never compared. Zero, negative and large
        ' numbers all take the same path.
        Select Case lFunction
            Case Else
                ' Every function number falls into Case Else, so any call raises error 5 and
                ' Return Nothing is never reached.
                Err.Raise(5, "OLSysIInterop80.Zahlungskondition(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function

End Class

End Namespace
