' Exposes one engine account object to COM clients under the ProgID OLSysIInterop80.Konto, acting
' as a thin adapter over a single wrapped Renlarex.OfficeLine.Engine.Konto. Every property getter
' and setter reads or writes the matching engine member directly. The wrapper keeps no state
' besides that reference, so any change is immediately visible to every other holder of the same
' engine object. Methods forward to engine calls such as Read, EvaluateSaldo, GetWkz and Clone,
' and the clone methods wrap each engine copy in a fresh adapter. Every string setter passes the
' incoming value through COMInteropHelper.HandleString before assigning it.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop80
''' <summary>
''' ClassInterfaceType.None stops COM from generating an automatic class interface.
''' ComDefaultInterface makes _Konto the interface that late-bound and scripting clients see, so
''' every member exposed to COM must be declared on _Konto and mapped with an Implements clause.
''' </summary>
<ProgId("OLSysIInterop80.Konto"), ClassInterface(ClassInterfaceType.None), Guid("12658ccc-5a89-4e8a-9c0c-aa1d1a422164"), ComDefaultInterface(GetType(OLSysIInterop80._Konto))>
Public Class Konto
    Implements OLSysIInterop80.Konto 'ClassInterface genügt nicht, explizite Interface Definition erforderlich!

    ''' <summary>
    ''' This is the only field, and every member delegates to it. It is assigned once in the
    ''' constructor and never replaced, so the adapter and the engine object share one lifetime and
    ''' one identity from COM's point of view.
    ''' </summary>
    Private _realKonto As Renlarex.OfficeLine.Engine.Konto


    ''' <summary>
    ''' Nothing checks realKonto for Nothing here. If Nothing is passed, construction succeeds, but
    ''' every later property or method call fails with a NullReferenceException.
    ''' </summary>
    Public Sub New(realKonto As Renlarex.OfficeLine.Engine.Konto)
        _realKonto = realKonto
    End Sub

    ''' <summary>
    ''' This member is hidden from COM clients. It lets .NET code unwrap the adapter back to the
    ''' engine object, in the same way ReadAkz below unwraps a Mandant through its own
    ''' GetRealObject.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject As Renlarex.OfficeLine.Engine.Konto
        Get
            Return _realKonto
        End Get
    End Property

    ''' <summary>
    ''' The COM names keep their Hungarian-style prefixes, while the engine names are descriptive.
    ''' bAkz maps to IsAkz, and the getter and setter pass values through unchanged in both
    ''' directions.
    ''' </summary>
    Property bAkz As Boolean Implements OLSysIInterop80._Konto.bAkz
        Get
            Return _realKonto.IsAkz
        End Get
        Set(value As Boolean)
            _realKonto.IsAkz = value
        End Set
    End Property

    Property bBilanzkonto As Boolean Implements OLSysIInterop80._Konto.bBilanzkonto
        Get
            Return _realKonto.IsBilanzkonto
        End Get
        Set(value As Boolean)
            _realKonto.IsBilanzkonto = value
        End Set
    End Property

    ''' <summary>
    ''' The flag depends on the year passed in, so the same account can report a foreign-currency
    ''' setting for one year and not for another. The argument is forwarded unchanged to
    ''' IsFremdwaehrung.
    ''' </summary>
    Public Function bCurrencyFw(lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop80._Konto.bCurrencyFw
        Return _realKonto.IsFremdwaehrung(lPeriodeJahr)
    End Function
    Property bEinmalkto As Boolean Implements OLSysIInterop80._Konto.bEinmalkto
        Get
            Return _realKonto.IsEinmalkonto
        End Get
        Set(value As Boolean)
            _realKonto.IsEinmalkonto = value
        End Set
    End Property

    ''' <summary>
    ''' Despite the b prefix, this member carries a Short code rather than a Boolean flag, because
    ''' it mirrors the engine's Erloescode.
    ''' </summary>
    Property bErloescode As Short Implements OLSysIInterop80._Konto.bErloescode
        Get
            Return _realKonto.Erloescode
        End Get
        Set(value As Short)
            _realKonto.Erloescode = value
        End Set
    End Property
    ''' <summary>
    ''' The result depends on the journal number passed in. It asks the engine whether the account
    ''' is blocked for that journal, and no other state is consulted here.
    ''' </summary>
    Public Function bGesperrt(nJournal As Short) As Boolean Implements OLSysIInterop80._Konto.bGesperrt
        Return _realKonto.IsGesperrtFuerJournal(nJournal)
    End Function
    ''' <summary>
    ''' The COM name bKstRechnung maps to the engine's TeilnahmeKostenrechnung.
    ''' </summary>
    Property bKstRechnung As Boolean Implements OLSysIInterop80._Konto.bKstRechnung
        Get
            Return _realKonto.TeilnahmeKostenrechnung
        End Get
        Set(value As Boolean)
            _realKonto.TeilnahmeKostenrechnung = value
        End Set
    End Property
    ''' <summary>
    ''' Only sWkz reaches the engine's Read. When the optional argument is omitted, an empty string
    ''' is passed, and the Boolean result comes straight from the engine.
    ''' </summary>
    Public Function bRead(oMandant As OLSysIInterop80.Mandant, Optional sWkz As String = "") As Boolean Implements OLSysIInterop80._Konto.bRead
        Return _realKonto.Read(sWkz)
    End Function
    Property bValid As Boolean Implements OLSysIInterop80._Konto.bValid
        Get
            Return _realKonto.IsValid
        End Get
        Set(value As Boolean)
            _realKonto.IsValid = value
        End Set
    End Property
    Property bVorzeichentausch As Boolean Implements OLSysIInterop80._Konto.bVorzeichentausch
        Get
            Return _realKonto.Vorzeichentausch
        End Get
        Set(value As Boolean)
            _realKonto.Vorzeichentausch = value
        End Set
    End Property

    ''' <summary>
    ''' The EW and FW members below come in matching pairs for Soll, Haben and Vortrag. Each pair is
    ''' exposed as separate plain Decimal values, with no conversion or cross-checking between the
    ''' two members of a pair.
    ''' </summary>
    Property cHabenEw As Decimal Implements OLSysIInterop80._Konto.cHabenEw
        Get
            Return _realKonto.HabenEW
        End Get
        Set(value As Decimal)
            _realKonto.HabenEW = value
        End Set
    End Property

    Property cHabenFw As Decimal Implements OLSysIInterop80._Konto.cHabenFw
        Get
            Return _realKonto.HabenFW
        End Get
        Set(value As Decimal)
            _realKonto.HabenFW = value
        End Set
    End Property

    Property cKreditlimit As Decimal Implements OLSysIInterop80._Konto.cKreditlimit
        Get
            Return _realKonto.Kreditlimit
        End Get
        Set(value As Decimal)
            _realKonto.Kreditlimit = value
        End Set
    End Property
    Property cSkontoprozent1 As Decimal Implements OLSysIInterop80._Konto.cSkontoprozent1
        Get
            Return _realKonto.Skontoprozent1
        End Get
        Set(value As Decimal)
            _realKonto.Skontoprozent1 = value
        End Set
    End Property
    Property cSkontoprozent2 As Decimal Implements OLSysIInterop80._Konto.cSkontoprozent2
        Get
            Return _realKonto.Skontoprozent2
        End Get
        Set(value As Decimal)
            _realKonto.Skontoprozent2 = value
        End Set
    End Property
    Property cSollEw As Decimal Implements OLSysIInterop80._Konto.cSollEw
        Get
            Return _realKonto.SollEW
        End Get
        Set(value As Decimal)
            _realKonto.SollEW = value
        End Set
    End Property
    Property cSollFw As Decimal Implements OLSysIInterop80._Konto.cSollFw
        Get
            Return _realKonto.SollFW
        End Get
        Set(value As Decimal)
            _realKonto.SollFW = value
        End Set
    End Property

    Property cVortragEw As Decimal Implements OLSysIInterop80._Konto.cVortragEw
        Get
            Return _realKonto.VortragEW
        End Get
        Set(value As Decimal)
            _realKonto.VortragEW = value
        End Set
    End Property
    Property cVortragFw As Decimal Implements OLSysIInterop80._Konto.cVortragFw
        Get
            Return _realKonto.VortragFW
        End Get
        Set(value As Decimal)
            _realKonto.VortragFW = value
        End Set
    End Property
    Property dtFestkontoGueltigAb As Date Implements OLSysIInterop80._Konto.dtFestkontoGueltigAb
        Get
            Return _realKonto.FestkontoGueltigAb
        End Get
        Set(value As Date)
            _realKonto.FestkontoGueltigAb = value
        End Set
    End Property
    ''' <summary>
    ''' The h-prefixed address handle is a plain Integer that is passed through unchanged. It is not
    ''' resolved to an address object here.
    ''' </summary>
    Property hAdresse As Integer Implements OLSysIInterop80._Konto.hAdresse
        Get
            Return _realKonto.Adresse
        End Get
        Set(value As Integer)
            _realKonto.Adresse = value
        End Set
    End Property
    Property lAttrib As Integer Implements OLSysIInterop80._Konto.lAttrib
        Get
            Return _realKonto.Attribute
        End Get
        Set(value As Integer)
            _realKonto.Attribute = value
        End Set
    End Property
    ''' <summary>
    ''' The COM name lBebuchbarkeit maps to the engine's BebuchbarBisPeriode.
    ''' </summary>
    Property lBebuchbarkeit As Integer Implements OLSysIInterop80._Konto.lBebuchbarkeit
        Get
            Return _realKonto.BebuchbarBisPeriode
        End Get
        Set(value As Integer)
            _realKonto.BebuchbarBisPeriode = value
        End Set
    End Property
    Property nBesteuerung As Short Implements OLSysIInterop80._Konto.nBesteuerung
        Get
            Return _realKonto.Besteuerung
        End Get
        Set(value As Short)
            _realKonto.Besteuerung = value
        End Set
    End Property

    Property nFestkonto As Short Implements OLSysIInterop80._Konto.nFestkonto
        Get
            Return _realKonto.Festkonto
        End Get
        Set(value As Short)
            _realKonto.Festkonto = value
        End Set
    End Property

    Property nFestkontoSteuercode As Short Implements OLSysIInterop80._Konto.nFestkontoSteuercode
        Get
            Return _realKonto.FestkontoSteuercode
        End Get
        Set(value As Short)
            _realKonto.FestkontoSteuercode = value
        End Set
    End Property

    ''' <summary>
    ''' nSammelkto and nSammelkto1 map to two separate engine members, SammelKonto and SammelKonto1.
    ''' Writing one does not change the other.
    ''' </summary>
    Property nSammelkto As Short Implements OLSysIInterop80._Konto.nSammelkto
        Get
            Return _realKonto.SammelKonto
        End Get
        Set(value As Short)
            _realKonto.SammelKonto = value
        End Set
    End Property

    Property nSammelkto1 As Short Implements OLSysIInterop80._Konto.nSammelkto1
        Get
            Return _realKonto.SammelKonto1
        End Get
        Set(value As Short)
            _realKonto.SammelKonto1 = value
        End Set
    End Property
    Property nSteuercode As Short Implements OLSysIInterop80._Konto.nSteuercode
        Get
            Return _realKonto.Steuercode
        End Get
        Set(value As Short)
            _realKonto.Steuercode = value
        End Set
    End Property

    Property nSteuerklasse As Short Implements OLSysIInterop80._Konto.nSteuerklasse
        Get
            Return _realKonto.Steuerklasse
        End Get
        Set(value As Short)
            _realKonto.Steuerklasse = value
        End Set
    End Property

    Property nTyp As Short Implements OLSysIInterop80._Konto.nTyp
        Get
            Return _realKonto.Typ
        End Get
        Set(value As Short)
            _realKonto.Typ = value
        End Set
    End Property
    ''' <summary>
    ''' The engine's Clone receives the new Erloescode. A Nothing result is returned to the COM
    ''' caller as Nothing instead of being wrapped. Otherwise the copy gets its own adapter, so
    ''' later changes made through the clone do not go through this instance's field.
    ''' </summary>
    Public Function oClone(oMandant As OLSysIInterop80.Mandant, nErloescode As Short) As OLSysIInterop80.Konto Implements OLSysIInterop80._Konto.oClone

        Dim clonedKonto = _realKonto.Clone(nErloescode)

        If clonedKonto Is Nothing Then
            Return Nothing
        Else
            Return New Konto(clonedKonto)
        End If

    End Function
    ''' <summary>
    ''' This uses the parameterless engine Clone and applies the same rule as oClone: Nothing stays
    ''' Nothing, and any other result is wrapped in a new adapter.
    ''' </summary>
    Public Function oClone2() As OLSysIInterop80.Konto Implements OLSysIInterop80._Konto.oClone2

        Dim clonedKonto = _realKonto.Clone
        If clonedKonto Is Nothing Then
            Return Nothing
        Else
            Return New Konto(clonedKonto)
        End If

    End Function


    Public Sub ReadAkz(oMandant As OLSysIInterop80.Mandant) Implements OLSysIInterop80._Konto.ReadAkz
        ' DirectCast requires oMandant to be this assembly's Interop80.Mandant class. Any other
        ' implementation of the interface throws InvalidCastException. A Nothing argument casts to
        ' Nothing and then fails at GetRealObject with a NullReferenceException.
        _realKonto.ReadAkz(DirectCast(oMandant, Mandant).GetRealObject)
    End Sub
    Public Sub RefreshWkz(oMandant As OLSysIInterop80.Mandant) Implements OLSysIInterop80._Konto.RefreshWkz
        _realKonto.RefreshWkz()
    End Sub
    ''' <summary>
    ''' The period is forwarded to EvaluateSaldo. Afterwards the engine's saldo-related members,
    ''' such as those read through sSaldoInfo, reflect the evaluation for that period.
    ''' </summary>
    Public Sub SaldoEval(oMandant As OLSysIInterop80.Mandant, lPeriode As Integer) Implements OLSysIInterop80._Konto.SaldoEval
        _realKonto.EvaluateSaldo(lPeriode)
    End Sub

    ''' <summary>
    ''' This is the same engine method as SaldoEval, with the journal number added as an extra
    ''' argument, so the evaluation can be limited to one journal.
    ''' </summary>
    Public Sub SaldoEvalJournal(oMandant As OLSysIInterop80.Mandant, lPeriode As Integer, nJournal As Short) Implements OLSysIInterop80._Konto.SaldoEvalJournal
        _realKonto.EvaluateSaldo(lPeriode, nJournal)
    End Sub
    Property sArt As String Implements OLSysIInterop80._Konto.sArt
        Get
            Return _realKonto.Art
        End Get
        Set(value As String)
            ' HandleString is called before the assignment on every string setter in this class. A
            ' new string property should follow the same two-step pattern.
            COMInteropHelper.HandleString(value)
            _realKonto.Art = value
        End Set
    End Property
    Property sBezeichnung As String Implements OLSysIInterop80._Konto.sBezeichnung
        Get
            Return _realKonto.Bezeichnung
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Bezeichnung = value
        End Set
    End Property
    Property sGruppe As String Implements OLSysIInterop80._Konto.sGruppe
        Get
            Return _realKonto.Gruppe
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Gruppe = value
        End Set
    End Property
    Property sInkassoart As String Implements OLSysIInterop80._Konto.sInkassoart
        Get
            Return _realKonto.Inkassoart
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Inkassoart = value
        End Set
    End Property
    Property sKstStelle As String Implements OLSysIInterop80._Konto.sKstStelle
        Get
            Return _realKonto.Kostenstelle
        End Get
        Set(value As String)
            ' This calls the same helper as the other setters, written with its fully qualified
            ' name instead of through the Imports.
            Renlarex.Core.Tools.COMInteropHelper.HandleString(value)
            _realKonto.Kostenstelle = value
        End Set
    End Property
    Property sKstTraeger As String Implements OLSysIInterop80._Konto.sKstTraeger
        Get
            Return _realKonto.Kostentraeger
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Kostentraeger = value
        End Set
    End Property
    ''' <summary>
    ''' The account number is writable like any other field, and the new value goes straight to the
    ''' engine's Kontonummer with no lookup or validation at this level.
    ''' </summary>
    Property sKto As String Implements OLSysIInterop80._Konto.sKto
        Get
            Return _realKonto.Kontonummer
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Kontonummer = value
        End Set
    End Property
    Property sLand As String Implements OLSysIInterop80._Konto.sLand
        Get
            Return _realKonto.Land
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Land = value
        End Set
    End Property
    Property sNettobedingung As String Implements OLSysIInterop80._Konto.sNettobedingung
        Get
            Return _realKonto.Nettobedingung
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Nettobedingung = value
        End Set
    End Property
    ''' <summary>
    ''' Exposed to COM as a method rather than a property, so clients can read Preset but cannot
    ''' write it.
    ''' </summary>
    Public Function sPreset() As String Implements OLSysIInterop80._Konto.sPreset
        Return _realKonto.Preset
    End Function
    ''' <summary>
    ''' Read-only on the COM side. It returns whatever text the engine currently holds, which
    ''' depends on the most recent SaldoEval or SaldoEvalJournal call, if any.
    ''' </summary>
    Public Function sSaldoInfo() As String Implements OLSysIInterop80._Konto.sSaldoInfo
        Return _realKonto.SaldoInfo
    End Function
    Property sSkontobedingung1 As String Implements OLSysIInterop80._Konto.sSkontobedingung1
        Get
            Return _realKonto.Skontobedingung1
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Skontobedingung1 = value
        End Set
    End Property
    Property sSkontobedingung2 As String Implements OLSysIInterop80._Konto.sSkontobedingung2
        Get
            Return _realKonto.Skontobedingung2
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Skontobedingung2 = value
        End Set
    End Property
    Property sVertreter As String Implements OLSysIInterop80._Konto.sVertreter
        Get
            Return _realKonto.Vertreter
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.Vertreter = value
        End Set
    End Property
    ''' <summary>
    ''' The currency key is looked up per year through GetWkz, unlike sWkzIntern below, which is a
    ''' single stored value with a setter.
    ''' </summary>
    Public Function sWkz(lPeriodeJahr As Integer) As String Implements OLSysIInterop80._Konto.sWkz
        Return _realKonto.GetWkz(lPeriodeJahr)
    End Function
    Property sWkzIntern As String Implements OLSysIInterop80._Konto.sWkzIntern
        Get
            Return _realKonto.WkzIntern
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.WkzIntern = value
        End Set
    End Property
    ''' <summary>
    ''' The COM name sZahlungskond maps to the engine's ZahlungskonditionSchluessel.
    ''' </summary>
    Property sZahlungskond As String Implements OLSysIInterop80._Konto.sZahlungskond
        Get
            Return _realKonto.ZahlungskonditionSchluessel
        End Get
        Set(value As String)
            COMInteropHelper.HandleString(value)
            _realKonto.ZahlungskonditionSchluessel = value
        End Set
    End Property

    ''' <summary>
    ''' No function code is supported. Every value of lFunction reaches Case Else and raises error 5
    ''' with the code in the message. For example, lFunction = 7 gives "Nicht unterstützte Funktion
    ''' 7!" with the source "OLSysIInterop80.Konto(vntUniversal)". New codes must be added as Case
    ''' branches above Case Else.
    ''' </summary>
    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80._Konto.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Konto(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
        End Select
        ' Err.Raise throws, so this line is only reached if a future Case branch falls through
        ' without returning a value.
        Return Nothing
    End Function

End Class
End Namespace
