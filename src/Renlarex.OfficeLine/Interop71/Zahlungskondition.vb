' Exposes an engine Zahlungskondition to COM through the Zahlungskondition interface. It either
' wraps an object handed in by .NET code or creates a new one when COM instantiates the class.
' Each property reads or writes the matching engine property at call time, without caching or
' validation. String setters pass the incoming value through COMInteropHelper.HandleString first,
' while Decimal, Date and Short values are assigned unchanged. Several COM names differ from the
' engine names they map to, so a rename on either side must keep that mapping intact.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Imports Renlarex.Core.Tools


Namespace Interop71
#Region " Zahlungskondition "

    ''' <summary>
    ''' With ClassInterfaceType.None, COM sees only _Zahlungskondition. The Guid and ProgId are the
    ''' registered identity that existing COM clients bind to, so they must stay fixed.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop71.Zahlungskondition")> _
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
    <System.Runtime.InteropServices.Guid("07ceab8d-1ffd-4951-8193-73e67c378cfe")> _
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._Zahlungskondition))> _
    Public Class Zahlungskondition
        Implements OLSysIInterop71.Zahlungskondition

        ''' <summary>
        ''' Written fully qualified because this wrapper class has the same name, Zahlungskondition,
        ''' as the engine type.
        ''' </summary>
        Private _realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition

        ''' <summary>
        ''' The public parameterless constructor is what lets COM create the object. It starts from
        ''' a new engine Zahlungskondition rather than one loaded elsewhere.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _realZahlungskondition = New Renlarex.OfficeLine.Engine.Zahlungskondition
        End Sub

        ''' <summary>
        ''' Used by .NET code to pass an existing engine object to COM. Nothing is accepted here and
        ''' only shows up later as a NullReferenceException on the first property access.
        ''' </summary>
        Public Sub New(realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition)
            MyBase.New()
            _realZahlungskondition = realZahlungskondition
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Zahlungskondition
            Get
                Return _realZahlungskondition
            End Get
        End Property

        ''' <summary>
        ''' Decimal values cross in both directions unchanged, so only the engine's own rules on
        ''' range or scale apply; nothing is rounded here.
        ''' </summary>
        Public Property cSkontoprozent1() As Decimal Implements OLSysIInterop71.Zahlungskondition.cSkontoprozent1
            Get
                Return _realZahlungskondition.Skontoprozent1
            End Get
            Set(Value As Decimal)
                _realZahlungskondition.Skontoprozent1 = Value
            End Set
        End Property

        Public Property cSkontoprozent2() As Decimal Implements OLSysIInterop71.Zahlungskondition.cSkontoprozent2
            Get
                Return _realZahlungskondition.Skontoprozent2
            End Get
            Set(Value As Decimal)
                _realZahlungskondition.Skontoprozent2 = Value
            End Set
        End Property

        ''' <summary>
        ''' The Date goes through unchanged in both directions, without any conversion or validation
        ''' in this wrapper.
        ''' </summary>
        Public Property dtZessionDatum() As Date Implements OLSysIInterop71.Zahlungskondition.dtZessionDatum
            Get
                Return _realZahlungskondition.ZessionDatum
            End Get
            Set(Value As Date)
                _realZahlungskondition.ZessionDatum = Value
            End Set
        End Property

        ''' <summary>
        ''' nKKGueltigkeit maps to the engine's KreditkarteGueltigkeit, and the sKK properties below
        ''' map to their Kreditkarte counterparts in the same way.
        ''' </summary>
        Public Property nKKGueltigkeit() As Short Implements OLSysIInterop71.Zahlungskondition.nKKGueltigkeit
            Get
                Return _realZahlungskondition.KreditkarteGueltigkeit
            End Get
            Set(Value As Short)
                _realZahlungskondition.KreditkarteGueltigkeit = Value
            End Set
        End Property

        ''' <summary>
        ''' The Short value is assigned directly; no range check happens here.
        ''' </summary>
        Public Property nZession() As Short Implements OLSysIInterop71.Zahlungskondition.nZession
            Get
                Return _realZahlungskondition.Zession
            End Get
            Set(Value As Short)
                _realZahlungskondition.Zession = Value
            End Set
        End Property

        Public Property sAzv() As String Implements OLSysIInterop71.Zahlungskondition.sAzv
            Get
                Return _realZahlungskondition.Azv
            End Get
            Set(Value As String)
                ' HandleString receives the value before the assignment, so the engine property is
                ' set only after that helper returns. The same order repeats in every string
                ' setter below.
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Azv = Value
            End Set
        End Property

        Public Property sInkassoart() As String Implements OLSysIInterop71.Zahlungskondition.sInkassoart
            Get
                Return _realZahlungskondition.Inkassoart
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Inkassoart = Value
            End Set
        End Property

        Public Property sKKGenehmigung() As String Implements OLSysIInterop71.Zahlungskondition.sKKGenehmigung
            Get
                Return _realZahlungskondition.KreditkarteGenehmigung
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.KreditkarteGenehmigung = Value
            End Set
        End Property

        Public Property sKKGesellschaft() As String Implements OLSysIInterop71.Zahlungskondition.sKKGesellschaft
            Get
                Return _realZahlungskondition.KreditkarteGesellschaft
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.KreditkarteGesellschaft = Value
            End Set
        End Property

        Public Property sKKInhaber() As String Implements OLSysIInterop71.Zahlungskondition.sKKInhaber
            Get
                Return _realZahlungskondition.KreditkarteInhaber
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.KreditkarteInhaber = Value
            End Set
        End Property

        Public Property sKKNummer() As String Implements OLSysIInterop71.Zahlungskondition.sKKNummer
            Get
                Return _realZahlungskondition.KreditkarteNummer
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.KreditkarteNummer = Value
            End Set
        End Property

        ''' <summary>
        ''' Maps one to one onto the engine's Nettobedingung; the Skontobedingung setters below
        ''' follow the same pattern.
        ''' </summary>
        Public Property sNettobedingung() As String Implements OLSysIInterop71.Zahlungskondition.sNettobedingung
            Get
                Return _realZahlungskondition.Nettobedingung
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Nettobedingung = Value
            End Set
        End Property

        Public Property sSkontobedingung1() As String Implements OLSysIInterop71.Zahlungskondition.sSkontobedingung1
            Get
                Return _realZahlungskondition.Skontobedingung1
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Skontobedingung1 = Value
            End Set
        End Property

        Public Property sSkontobedingung2() As String Implements OLSysIInterop71.Zahlungskondition.sSkontobedingung2
            Get
                Return _realZahlungskondition.Skontobedingung2
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Skontobedingung2 = Value
            End Set
        End Property

        Public Property sVertreter() As String Implements OLSysIInterop71.Zahlungskondition.sVertreter
            Get
                Return _realZahlungskondition.Vertreter
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Vertreter = Value
            End Set
        End Property

        ''' <summary>
        ''' The COM name sZahlungskond maps to the engine's Schluessel property, not to a property
        ''' of the same name.
        ''' </summary>
        Public Property sZahlungskond() As String Implements OLSysIInterop71.Zahlungskondition.sZahlungskond
            Get
                Return _realZahlungskondition.Schluessel
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Schluessel = Value
            End Set
        End Property

        Public Property sZessionar() As String Implements OLSysIInterop71.Zahlungskondition.sZessionar
            Get
                Return _realZahlungskondition.Zessionar
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realZahlungskondition.Zessionar = Value
            End Set
        End Property

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.Zahlungskondition.vntUniversal71
            Select Case lFunction
                Case Else
                    ' Every function number falls into Case Else and raises VB error 5, naming
                    ' Zahlungskondition as the source.
                    Err.Raise(5, "OLSysIInterop71.Zahlungskondition(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select

            Return Nothing
        End Function

    End Class

#End Region
End Namespace
