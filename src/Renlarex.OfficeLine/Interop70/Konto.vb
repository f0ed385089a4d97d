' Exposes an engine account object (Engine.Konto) to COM clients through the OLSysIInterop70
' _Konto interface. Each wrapper holds one engine instance, supplied by the constructor, and each
' COM property or method forwards to it under a different member name (bAkz to IsAkz, sKto to
' Kontonummer). Nothing is cached in the wrapper, so reads show the engine's current state and
' writes reach it at once. String setters pass the value through COMInteropHelper.HandleString
' before storing it. The clone methods return their result in a new wrapper, and ReadAkz unwraps
' the caller's Mandant wrapper to reach its engine object.
Option Strict On
Option Explicit On

Imports Renlarex.Core.Tools

Namespace Interop70
    ''' <summary>
    ''' ProgId is the name COM clients pass to CreateObject, and the fixed Guid keeps the CLSID the
    ''' same across rebuilds so registered clients still find the class. ClassInterfaceType.None
    ''' together with ComDefaultInterface means no class interface is generated and COM sees _Konto
    ''' as the default interface. The member layout therefore comes from that interface, not from
    ''' the order of declarations in this class.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.Konto")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.Guid("3c802c5c-5510-4a2f-8114-d338a3351303")>
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._Konto))>
    Public Class Konto
        Implements OLSysIInterop70.Konto

        ''' <summary>
        ''' The engine account behind this wrapper. It is assigned only in the constructor, so a
        ''' wrapper and its engine object stay paired for the wrapper's whole lifetime.
        ''' </summary>
        Private _realKonto As Engine.Konto

        ''' <summary>
        ''' realKonto must not be Nothing. Every member except GetRealObject dereferences the field
        ''' without a check, so a Nothing here only shows up later as a NullReferenceException on
        ''' the first property or method call.
        ''' </summary>
        Public Sub New(ByVal realKonto As Engine.Konto)
            _realKonto = realKonto
        End Sub

        ''' <summary>
        ''' Hidden from COM so only .NET code can reach the engine object. This is the same
        ''' unwrapping that ReadAkz performs on a Mandant wrapper.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Engine.Konto
            Get
                Return _realKonto
            End Get
        End Property

        ''' <summary>
        ''' This property and the other Boolean, Short, Integer, Decimal and Date properties below
        ''' are plain pass-throughs. The wrapper does no range or consistency check, so whatever
        ''' value a COM client assigns reaches the engine member unchanged, and a read returns
        ''' whatever the engine holds at that moment.
        ''' </summary>
        Public Property bAkz() As Boolean Implements OLSysIInterop70._Konto.bAkz
            Get
                Return _realKonto.IsAkz
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.IsAkz = pvData
            End Set
        End Property

        Public Property bBilanzkonto() As Boolean Implements OLSysIInterop70._Konto.bBilanzkonto
            Get
                Return _realKonto.IsBilanzkonto
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.IsBilanzkonto = pvData
            End Set
        End Property

        ''' <summary>
        ''' A method rather than a property because the answer depends on a period year.
        ''' lPeriodeJahr goes to IsFremdwaehrung as given, and the wrapper does no range check on
        ''' it.
        ''' </summary>
        Public Function bCurrencyFw(ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop70._Konto.bCurrencyFw
            Return _realKonto.IsFremdwaehrung(lPeriodeJahr)
        End Function

        Public Property bEinmalkto() As Boolean Implements OLSysIInterop70._Konto.bEinmalkto
            Get
                Return _realKonto.IsEinmalkonto
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.IsEinmalkonto = pvData
            End Set
        End Property

        ''' <summary>
        ''' Typed Short, so COM clients exchange a 16-bit integer here; only values from -32768 to
        ''' 32767 can be passed through this member.
        ''' </summary>
        Public Property bErloescode() As Short Implements OLSysIInterop70._Konto.bErloescode
            Get
                Return _realKonto.Erloescode
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Erloescode = pvData
            End Set
        End Property

        ''' <summary>
        ''' The lock state is asked per journal: the same account can answer differently for two
        ''' nJournal values, and the wrapper passes the number through untouched.
        ''' </summary>
        Public Function bGesperrt(ByVal nJournal As Short) As Boolean Implements OLSysIInterop70._Konto.bGesperrt
            Return _realKonto.IsGesperrtFuerJournal(nJournal)
        End Function

        Public Property bKstRechnung() As Boolean Implements OLSysIInterop70._Konto.bKstRechnung
            Get
                Return _realKonto.TeilnahmeKostenrechnung
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.TeilnahmeKostenrechnung = pvData
            End Set
        End Property

        ''' <summary>
        ''' The Boolean comes directly from Engine.Konto.Read with sWkz forwarded. When a COM client
        ''' omits sWkz, the declared default is what gets passed.
        ''' </summary>
        Public Function bRead(ByVal oMandant As OLSysIInterop70.Mandant, Optional ByVal sWkz As String = "") As Boolean Implements OLSysIInterop70._Konto.bRead
            Return _realKonto.Read(sWkz)
        End Function

        ''' <summary>
        ''' Settable from COM, so a client can overwrite the engine's IsValid flag directly.
        ''' </summary>
        Public Property bValid() As Boolean Implements OLSysIInterop70._Konto.bValid
            Get
                Return _realKonto.IsValid
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.IsValid = pvData
            End Set
        End Property

        Public Property bVorzeichentausch() As Boolean Implements OLSysIInterop70._Konto.bVorzeichentausch
            Get
                Return _realKonto.Vorzeichentausch
            End Get
            Set(ByVal pvData As Boolean)
                _realKonto.Vorzeichentausch = pvData
            End Set
        End Property

        ''' <summary>
        ''' The Soll, Haben and Vortrag amounts come in EW and FW pairs. Each is forwarded to the
        ''' engine member with the same suffix, and the wrapper never converts between the two.
        ''' </summary>
        Public Property cHabenEw() As Decimal Implements OLSysIInterop70._Konto.cHabenEw
            Get
                Return _realKonto.HabenEW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.HabenEW = pvData
            End Set
        End Property

        Public Property cHabenFw() As Decimal Implements OLSysIInterop70._Konto.cHabenFw
            Get
                Return _realKonto.HabenFW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.HabenFW = pvData
            End Set
        End Property

        Public Property cKreditlimit() As Decimal Implements OLSysIInterop70._Konto.cKreditlimit
            Get
                Return _realKonto.Kreditlimit
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.Kreditlimit = pvData
            End Set
        End Property

        Public Property cSkontoprozent1() As Decimal Implements OLSysIInterop70._Konto.cSkontoprozent1
            Get
                Return _realKonto.Skontoprozent1
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.Skontoprozent1 = pvData
            End Set
        End Property

        Public Property cSkontoprozent2() As Decimal Implements OLSysIInterop70._Konto.cSkontoprozent2
            Get
                Return _realKonto.Skontoprozent2
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.Skontoprozent2 = pvData
            End Set
        End Property

        Public Property cSollEw() As Decimal Implements OLSysIInterop70._Konto.cSollEw
            Get
                Return _realKonto.SollEW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.SollEW = pvData
            End Set
        End Property

        Public Property cSollFw() As Decimal Implements OLSysIInterop70._Konto.cSollFw
            Get
                Return _realKonto.SollFW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.SollFW = pvData
            End Set
        End Property

        Public Property cVortragEw() As Decimal Implements OLSysIInterop70._Konto.cVortragEw
            Get
                Return _realKonto.VortragEW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.VortragEW = pvData
            End Set
        End Property

        Public Property cVortragFw() As Decimal Implements OLSysIInterop70._Konto.cVortragFw
            Get
                Return _realKonto.VortragFW
            End Get
            Set(ByVal pvData As Decimal)
                _realKonto.VortragFW = pvData
            End Set
        End Property

        ''' <summary>
        ''' Date maps to the COM DATE type, so COM clients read and write this as an ordinary date
        ''' value.
        ''' </summary>
        Public Property dtFestkontoGueltigAb() As Date Implements OLSysIInterop70._Konto.dtFestkontoGueltigAb
            Get
                Return _realKonto.FestkontoGueltigAb
            End Get
            Set(ByVal pvData As Date)
                _realKonto.FestkontoGueltigAb = pvData
            End Set
        End Property

        ''' <summary>
        ''' Integer is 32-bit here, matching a COM Long on the client side.
        ''' </summary>
        Public Property hAdresse() As Integer Implements OLSysIInterop70._Konto.hAdresse
            Get
                Return _realKonto.Adresse
            End Get
            Set(ByVal pvData As Integer)
                _realKonto.Adresse = pvData
            End Set
        End Property

        Public Property lAttrib() As Integer Implements OLSysIInterop70._Konto.lAttrib
            Get
                Return _realKonto.Attribute
            End Get
            Set(ByVal pvData As Integer)
                _realKonto.Attribute = pvData
            End Set
        End Property

        ''' <summary>
        ''' The COM name and the engine name differ: lBebuchbarkeit reads and writes
        ''' BebuchbarBisPeriode.
        ''' </summary>
        Public Property lBebuchbarkeit() As Integer Implements OLSysIInterop70._Konto.lBebuchbarkeit
            Get
                Return _realKonto.BebuchbarBisPeriode
            End Get
            Set(ByVal pvData As Integer)
                _realKonto.BebuchbarBisPeriode = pvData
            End Set
        End Property

        Public Property nBesteuerung() As Short Implements OLSysIInterop70._Konto.nBesteuerung
            Get
                Return _realKonto.Besteuerung
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Besteuerung = pvData
            End Set
        End Property

        Public Property nFestkonto() As Short Implements OLSysIInterop70._Konto.nFestkonto
            Get
                Return _realKonto.Festkonto
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Festkonto = pvData
            End Set
        End Property

        Public Property nFestkontoSteuercode() As Short Implements OLSysIInterop70._Konto.nFestkontoSteuercode
            Get
                Return _realKonto.FestkontoSteuercode
            End Get
            Set(ByVal pvData As Short)
                _realKonto.FestkontoSteuercode = pvData
            End Set
        End Property

        ''' <summary>
        ''' nSammelkto and nSammelkto1 map to two separate engine members, SammelKonto and
        ''' SammelKonto1. Writing one does not touch the other in this wrapper.
        ''' </summary>
        Public Property nSammelkto() As Short Implements OLSysIInterop70._Konto.nSammelkto
            Get
                Return _realKonto.SammelKonto
            End Get
            Set(ByVal pvData As Short)
                _realKonto.SammelKonto = pvData
            End Set
        End Property

        Public Property nSammelkto1() As Short Implements OLSysIInterop70._Konto.nSammelkto1
            Get
                Return _realKonto.SammelKonto1
            End Get
            Set(ByVal pvData As Short)
                _realKonto.SammelKonto1 = pvData
            End Set
        End Property

        Public Property nSteuercode() As Short Implements OLSysIInterop70._Konto.nSteuercode
            Get
                Return _realKonto.Steuercode
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Steuercode = pvData
            End Set
        End Property

        Public Property nSteuerklasse() As Short Implements OLSysIInterop70._Konto.nSteuerklasse
            Get
                Return _realKonto.Steuerklasse
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Steuerklasse = pvData
            End Set
        End Property

        Public Property nTyp() As Short Implements OLSysIInterop70._Konto.nTyp
            Get
                Return _realKonto.Typ
            End Get
            Set(ByVal pvData As Short)
                _realKonto.Typ = pvData
            End Set
        End Property

        ''' <summary>
        ''' Passes nErloescode to the engine's Clone overload and puts the result in a fresh
        ''' wrapper. When the engine returns Nothing, the COM caller gets Nothing rather than a
        ''' wrapper whose members would all fail on first use.
        ''' </summary>
        Public Function oClone(ByVal oMandant As OLSysIInterop70.Mandant, ByVal nErloescode As Short) As OLSysIInterop70.Konto Implements OLSysIInterop70._Konto.oClone
            Dim newKonto As Engine.Konto = _realKonto.Clone(nErloescode)

            If newKonto Is Nothing Then
                Return Nothing
            End If

            Return New Konto(newKonto)
        End Function

        ''' <summary>
        ''' Same guard as oClone, using the engine's parameterless Clone overload.
        ''' </summary>
        Public Function oClone2() As OLSysIInterop70.Konto Implements OLSysIInterop70._Konto.oClone2
            Dim newKonto As Engine.Konto = _realKonto.Clone()

            If newKonto Is Nothing Then
                Return Nothing
            End If

            Return New Konto(newKonto)
        End Function

        Public Sub ReadAkz(ByVal oMandant As OLSysIInterop70.Mandant) Implements OLSysIInterop70._Konto.ReadAkz
            ' The CType needs the passed object to be this namespace's Mandant wrapper. Any other
            ' implementation of the interface raises InvalidCastException. A Nothing argument
            ' casts to Nothing and then fails on GetRealObject with a NullReferenceException.
            _realKonto.ReadAkz(CType(oMandant, Mandant).GetRealObject)
        End Sub

        Public Sub RefreshWkz(ByVal oMandant As OLSysIInterop70.Mandant) Implements OLSysIInterop70._Konto.RefreshWkz
            _realKonto.RefreshWkz()
        End Sub

        ''' <summary>
        ''' SaldoEval and SaldoEvalJournal both call EvaluateSaldo. This one uses the period-only
        ''' overload, and the journal variant below adds nJournal as a second argument.
        ''' </summary>
        Public Sub SaldoEval(ByVal oMandant As OLSysIInterop70.Mandant, ByVal lPeriode As Integer) Implements OLSysIInterop70._Konto.SaldoEval
            _realKonto.EvaluateSaldo(lPeriode)
        End Sub

        Public Sub SaldoEvalJournal(ByVal oMandant As OLSysIInterop70.Mandant, ByVal lPeriode As Integer, ByVal nJournal As Short) Implements OLSysIInterop70._Konto.SaldoEvalJournal
            _realKonto.EvaluateSaldo(lPeriode, nJournal)
        End Sub

        ''' <summary>
        ''' Each string setter from here on runs COMInteropHelper.HandleString first and then
        ''' assigns. If HandleString throws, the engine member keeps its old value, because the
        ''' assignment is never reached.
        ''' </summary>
        Public Property sArt() As String Implements OLSysIInterop70._Konto.sArt
            Get
                Return _realKonto.Art
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Art = pvData
            End Set
        End Property

        Public Property sBezeichnung() As String Implements OLSysIInterop70._Konto.sBezeichnung
            Get
                Return _realKonto.Bezeichnung
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Bezeichnung = pvData
            End Set
        End Property

        Public Property sGruppe() As String Implements OLSysIInterop70._Konto.sGruppe
            Get
                Return _realKonto.Gruppe
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Gruppe = pvData
            End Set
        End Property

        Public Property sInkassoart() As String Implements OLSysIInterop70._Konto.sInkassoart
            Get
                Return _realKonto.Inkassoart
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Inkassoart = pvData
            End Set
        End Property

        Public Property sKstStelle() As String Implements OLSysIInterop70._Konto.sKstStelle
            Get
                Return _realKonto.Kostenstelle
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Kostenstelle = pvData
            End Set
        End Property

        Public Property sKstTraeger() As String Implements OLSysIInterop70._Konto.sKstTraeger
            Get
                Return _realKonto.Kostentraeger
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Kostentraeger = pvData
            End Set
        End Property

        ''' <summary>
        ''' sKto reads and writes the engine's Kontonummer.
        ''' </summary>
        Public Property sKto() As String Implements OLSysIInterop70._Konto.sKto
            Get
                Return _realKonto.Kontonummer
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Kontonummer = pvData
            End Set
        End Property

        Public Property sLand() As String Implements OLSysIInterop70._Konto.sLand
            Get
                Return _realKonto.Land
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Land = pvData
            End Set
        End Property

        Public Property sNettobedingung() As String Implements OLSysIInterop70._Konto.sNettobedingung
            Get
                Return _realKonto.Nettobedingung
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Nettobedingung = pvData
            End Set
        End Property

        ''' <summary>
        ''' Exposed as a function, so COM clients can read Preset but have no way to assign it
        ''' through this wrapper.
        ''' </summary>
        Public Function sPreset() As String Implements OLSysIInterop70._Konto.sPreset
            Return _realKonto.Preset
        End Function

        ''' <summary>
        ''' Like sPreset, this is read-only from COM; the string is whatever the engine's SaldoInfo
        ''' holds at call time.
        ''' </summary>
        Public Function sSaldoInfo() As String Implements OLSysIInterop70._Konto.sSaldoInfo
            Return _realKonto.SaldoInfo
        End Function

        Public Property sSkontobedingung1() As String Implements OLSysIInterop70._Konto.sSkontobedingung1
            Get
                Return _realKonto.Skontobedingung1
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Skontobedingung1 = pvData
            End Set
        End Property

        Public Property sSkontobedingung2() As String Implements OLSysIInterop70._Konto.sSkontobedingung2
            Get
                Return _realKonto.Skontobedingung2
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Skontobedingung2 = pvData
            End Set
        End Property

        Public Property sVertreter() As String Implements OLSysIInterop70._Konto.sVertreter
            Get
                Return _realKonto.Vertreter
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.Vertreter = pvData
            End Set
        End Property

        ''' <summary>
        ''' The year-dependent lookup goes through GetWkz, whereas sWkzIntern below is a plain
        ''' stored value with a setter. The two are separate engine members.
        ''' </summary>
        Public Function sWkz(ByVal lPeriodeJahr As Integer) As String Implements OLSysIInterop70._Konto.sWkz
            Return _realKonto.GetWkz(lPeriodeJahr)
        End Function

        Public Property sWkzIntern() As String Implements OLSysIInterop70._Konto.sWkzIntern
            Get
                Return _realKonto.WkzIntern
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.WkzIntern = pvData
            End Set
        End Property

        Public Property sZahlungskond() As String Implements OLSysIInterop70._Konto.sZahlungskond
            Get
                Return _realKonto.ZahlungskonditionSchluessel
            End Get
            Set(ByVal pvData As String)
                COMInteropHelper.HandleString(pvData)
                _realKonto.ZahlungskonditionSchluessel = pvData
            End Set
        End Property

        ''' <summary>
        ''' rvntParams is ByRef so a COM caller's array could, in principle, be written back to the
        ''' caller.
        ''' </summary>
        Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70._Konto.vntUniversal70
            Select Case lngFunction
            Case Else
                'Keine Aktion, jetzt
            End Select

            ' Raises a COM-visible error, which a .NET caller receives as an exception. Str puts a
            ' leading space before non-negative numbers and LTrim removes it, so lngFunction 7
            ' gives the message "Nicht unterstützte Funktion 7!", while -3 gives "-3", since Str
            ' adds no space for a negative sign.
            Err.Raise(5, "OLSysIInterop70.Konto(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            Return Nothing
        End Function

    End Class

End Namespace
