' Lets COM callers read and set the fields of an engine Zahlungskondition: the Skonto,
' Nettobedingung, Zession, Kreditkarte, Inkassoart, Vertreter, Azv and Schluessel values. Every
' property passes directly to one field of the wrapped object, so changes take effect on that
' object at once. No validation or conversion happens here apart from HandleString, which runs on
' each incoming string before it is stored. The parameterless constructor makes the class
' creatable from COM, and the other constructor wraps an object the engine already holds.
Imports System.Data.SqlClient
Imports Renlarex.Core.Tools.COMInteropHelper


Namespace Interop70
<System.Runtime.InteropServices.ProgId("OLSysIInterop70.Zahlungskondition")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("739e28df-706a-419c-bbef-4d49581609d9")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._Zahlungskondition))> _
Public Class Zahlungskondition
    Implements OLSysIInterop70.Zahlungskondition

    ''' <summary>
    ''' Every property reads and writes this object, so it must not be Nothing.
    ''' </summary>
    Dim _realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition
    ''' <summary>
    ''' COM clients that create the class by ProgId get a new engine object with whatever defaults
    ''' its own constructor sets.
    ''' </summary>
    Public Sub New()
        _realZahlungskondition = New Renlarex.OfficeLine.Engine.Zahlungskondition()
    End Sub
    ''' <summary>
    ''' Wrapping an existing engine object shares it, so edits made through COM show up for .NET
    ''' code holding the same instance.
    ''' </summary>
    Public Sub New(ByVal realZahlungskondition As Renlarex.OfficeLine.Engine.Zahlungskondition)
        _realZahlungskondition = realZahlungskondition
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Zahlungskondition
        Get
            Return _realZahlungskondition
        End Get
    End Property

    ''' <summary>
    ''' Decimal values cross unchanged. Any percentage is stored as given, because no range check
    ''' happens in this wrapper.
    ''' </summary>
    Public Property cSkontoprozent1() As Decimal Implements OLSysIInterop70.Zahlungskondition.cSkontoprozent1
        Get
            Return _realZahlungskondition.Skontoprozent1
        End Get
        Set(ByVal Value As Decimal)
            _realZahlungskondition.Skontoprozent1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Each percentage is its own field. Setting cSkontoprozent2 leaves cSkontoprozent1 and both
    ''' Skontobedingung strings untouched.
    ''' </summary>
    Public Property cSkontoprozent2() As Decimal Implements OLSysIInterop70.Zahlungskondition.cSkontoprozent2
        Get
            Return _realZahlungskondition.Skontoprozent2
        End Get
        Set(ByVal Value As Decimal)
            _realZahlungskondition.Skontoprozent2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Numeric and date setters, unlike the string setters, skip HandleString and store the value
    ''' directly.
    ''' </summary>
    Public Property dtZessionDatum() As Date Implements OLSysIInterop70.Zahlungskondition.dtZessionDatum
        Get
            Return _realZahlungskondition.ZessionDatum
        End Get
        Set(ByVal Value As Date)
            _realZahlungskondition.ZessionDatum = Value
        End Set
    End Property

    ''' <summary>
    ''' The COM name shortens the engine field: nKKGueltigkeit maps to KreditkarteGueltigkeit, just
    ''' as each sKK property maps to a Kreditkarte field.
    ''' </summary>
    Public Property nKKGueltigkeit() As Short Implements OLSysIInterop70.Zahlungskondition.nKKGueltigkeit
        Get
            Return _realZahlungskondition.KreditkarteGueltigkeit
        End Get
        Set(ByVal Value As Short)
            _realZahlungskondition.KreditkarteGueltigkeit = Value
        End Set
    End Property
    ''' <summary>
    ''' nZession, dtZessionDatum and sZessionar are separate pass-throughs, so setting one does not
    ''' change the others here.
    ''' </summary>
    Public Property nZession() As Short Implements OLSysIInterop70.Zahlungskondition.nZession
        Get
            Return _realZahlungskondition.Zession
        End Get
        Set(ByVal Value As Short)
            _realZahlungskondition.Zession = Value
        End Set
    End Property
    Public Property sAzv() As String Implements OLSysIInterop70.Zahlungskondition.sAzv
        Get
            Return _realZahlungskondition.Azv
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Azv = Value
        End Set
    End Property

    Public Property sInkassoart() As String Implements OLSysIInterop70.Zahlungskondition.sInkassoart
        Get
            Return _realZahlungskondition.Inkassoart
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Inkassoart = Value
        End Set
    End Property
    Public Property sKKGenehmigung() As String Implements OLSysIInterop70.Zahlungskondition.sKKGenehmigung
        Get
            Return _realZahlungskondition.KreditkarteGenehmigung
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.KreditkarteGenehmigung = Value
        End Set
    End Property
    Public Property sKKGesellschaft() As String Implements OLSysIInterop70.Zahlungskondition.sKKGesellschaft
        Get
            Return _realZahlungskondition.KreditkarteGesellschaft
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.KreditkarteGesellschaft = Value
        End Set
    End Property
    Public Property sKKInhaber() As String Implements OLSysIInterop70.Zahlungskondition.sKKInhaber
        Get
            Return _realZahlungskondition.KreditkarteInhaber
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.KreditkarteInhaber = Value
        End Set
    End Property
    ''' <summary>
    ''' The card number is stored as a plain string with no format or length check in this wrapper,
    ''' like the other Kreditkarte strings.
    ''' </summary>
    Public Property sKKNummer() As String Implements OLSysIInterop70.Zahlungskondition.sKKNummer
        Get
            Return _realZahlungskondition.KreditkarteNummer
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.KreditkarteNummer = Value
        End Set
    End Property

    Public Property sNettobedingung() As String Implements OLSysIInterop70.Zahlungskondition.sNettobedingung
        Get
            Return _realZahlungskondition.Nettobedingung
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Nettobedingung = Value
        End Set
    End Property
    ''' <summary>
    ''' The two Skontobedingung properties are independent fields, and nothing here links either one
    ''' to cSkontoprozent1 or cSkontoprozent2.
    ''' </summary>
    Public Property sSkontobedingung1() As String Implements OLSysIInterop70.Zahlungskondition.sSkontobedingung1
        Get
            Return _realZahlungskondition.Skontobedingung1
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Skontobedingung1 = Value
        End Set
    End Property
    Public Property sSkontobedingung2() As String Implements OLSysIInterop70.Zahlungskondition.sSkontobedingung2
        Get
            Return _realZahlungskondition.Skontobedingung2
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Skontobedingung2 = Value
        End Set
    End Property
    Public Property sVertreter() As String Implements OLSysIInterop70.Zahlungskondition.sVertreter
        Get
            Return _realZahlungskondition.Vertreter
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Vertreter = Value
        End Set
    End Property
    ''' <summary>
    ''' sZahlungskond is stored in the engine field Schluessel, so .NET code reading this value from
    ''' the engine object must use that name.
    ''' </summary>
    Public Property sZahlungskond() As String Implements OLSysIInterop70.Zahlungskondition.sZahlungskond
        Get
            Return _realZahlungskondition.Schluessel
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Schluessel = Value
        End Set
    End Property
    Public Property sZessionar() As String Implements OLSysIInterop70.Zahlungskondition.sZessionar
        Get
            Return _realZahlungskondition.Zessionar
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realZahlungskondition.Zessionar = Value
        End Set
    End Property

#Region "Universell"
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.Zahlungskondition.vntUniversal70

        Select Case lngFunction


            Case Else
                ' No function number is supported, so every call raises error 5 with the number in
                ' the message, for example "12" for 12.
                Err.Raise(5, "OLSysIInterop70.Zahlungskondition(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")

        End Select
        vntUniversal70 = Nothing

    End Function
#End Region


End Class
End Namespace
