Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Namespace Interop70

    ''' <summary ></summary>
    <ClassInterface(ClassInterfaceType.None)> _
    <ProgId("OLSysIInterop70.Umsatzsteuer")> _
    <ComDefaultInterface(GetType(OLSysIInterop70._Umsatzsteuer))> _
    <Guid("29265160-78c6-4f88-984d-19de8666d36b")> _
    Public Class Umsatzsteuer
#Enable Warning BC42105 ' Funktion erreicht nicht immer einen Wert
        Implements OLSysIInterop70.Umsatzsteuer

        ''' <summary>
        ''' No member replaces this field after construction, and every property reads straight
        ''' through to it.
        ''' </summary>
        Private _realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer

        Public Sub New(ByVal realUmsatzsteuer As Renlarex.OfficeLine.Engine.Umsatzsteuer)
            ' The constructor is public but takes a parameter. With no parameterless constructor,
            ' COM clients cannot create the class by ProgId, so instances come from .NET code that
            ' holds an engine Umsatzsteuer.
            _realUmsatzsteuer = realUmsatzsteuer
        End Sub

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Umsatzsteuer Implements OLSysIInterop70.Umsatzsteuer.GetRealObject
            Get
                Return _realUmsatzsteuer
            End Get
        End Property

        ''' <summary >
        ''' Ist das Konto ein Anzahlungskonto?
        ''' </summary>
        Public ReadOnly Property bAnzahlungsrechnung() As Boolean Implements OLSysIInterop70.Umsatzsteuer.bAnzahlungsrechnung
            Get
                Return _realUmsatzsteuer.IsAnzahlungsrechnung
            End Get
        End Property

        ''' <summary >
        ''' Ist true wenn die Versteuerung nach vereinnahmten Entgelten erfolgt (MwSt Option).
        ''' Default hat er den Wert = false (Versteuerung nach vereinbarten Entgelten).
        ''' </summary>
        Public ReadOnly Property bIstIstVersteuerung() As Boolean Implements OLSysIInterop70.Umsatzsteuer.bIstIstVersteuerung
            Get
                Return _realUmsatzsteuer.IsIstVersteuerung
            End Get
        End Property

        ''' <summary >
        ''' Wenn True, dann wird das Konto als Versand-Konto verwendet (nur D).
        ''' besser: Ist das Konto ein Zusammenfassende-Meldung-Konto?
        ''' </summary>
        Public ReadOnly Property bZM() As Boolean Implements OLSysIInterop70.Umsatzsteuer.bZM
            Get
                Return _realUmsatzsteuer.IsZM
            End Get
        End Property

        ''' <summary >
        ''' Steuersatz 
        ''' </summary>
        Public ReadOnly Property cSteuersatz() As Decimal Implements OLSysIInterop70.Umsatzsteuer.cSteuersatz
            Get
                Return CType(_realUmsatzsteuer.Steuersatz, Decimal)
            End Get
        End Property

        ''' <summary >
        ''' Steuersatz in der Staffel gültig ab. Jahr + Periode.
        ''' Nur mit Staffelparam = True
        ''' </summary>
        Public ReadOnly Property lGueltigAb() As Integer Implements OLSysIInterop70.Umsatzsteuer.lGueltigAb
            Get
                ' The engine value is passed on unchanged apart from the conversion to Integer;
                ' nothing is split into year and period here.
                Return CType(_realUmsatzsteuer.GueltigAbPeriode, Integer)
            End Get
        End Property

        ''' <summary >
        ''' Welche Gegenkonto sollen bei der Altbuchung verwendet werden.
        ''' 0 = Automatisch (aufgrund dem Steuerbetrag).
        ''' 1 = Steuer- oder Erlöskonto. (bis Version 200510).
        ''' 2 = Vorsteuer- oder Darstellungskonto. (bis Version 200510).
        ''' 3 = Bei RgEingangsrechnung-Buchung, die OP-Konto-Zuweisung soll nicht anhand Gegenkonto getroffen werden.
        ''' </summary>
        Public ReadOnly Property nAltBuchenAuf() As Short Implements OLSysIInterop70.Umsatzsteuer.nAltBuchenAuf
            Get
                Return _realUmsatzsteuer.AltBuchenAuf
            End Get
        End Property

        ''' <summary >
        ''' Bei Abstimmung der Gegenkonten in der Altbuchung (siehe AltBuchenAuf), 
        ''' soll die Buchung durch Kassenbuch erfolgen.
        ''' 1 = Unechtes Gegenkonto.
        ''' 2 = Echtes Gegenkonto.
        ''' </summary>
        Public ReadOnly Property nAltBuchenVariante() As Short Implements OLSysIInterop70.Umsatzsteuer.nAltBuchenVariante
            Get
                Return _realUmsatzsteuer.AltBuchenVariante
            End Get
        End Property

        ''' <summary>
        ''' Steuerberechnung.
        ''' 0 = Vom Netto, 1 = Vom Brutto.
        ''' </summary>
        Public ReadOnly Property nSteuerberechnung() As Short Implements OLSysIInterop70.Umsatzsteuer.nSteuerberechnung
            Get
                Return _realUmsatzsteuer.Steuerberechnung
            End Get
        End Property

        ''' <summary >
        ''' Steuercode.
        ''' 0 = Positivsteuer,
        ''' 1 = Negativsteuer
        ''' </summary>
        Public ReadOnly Property nSteuercode() As Short Implements OLSysIInterop70.Umsatzsteuer.nSteuercode
            Get
                Return _realUmsatzsteuer.Steuercode
            End Get
        End Property

        ''' <summary >
        ''' Steuerschlüssel.
        ''' </summary>
        Public ReadOnly Property nSteuertyp() As Short Implements OLSysIInterop70.Umsatzsteuer.nSteuertyp
            Get
                Return _realUmsatzsteuer.Steuertyp
            End Get
        End Property

        ''' <summary >
        ''' Falls der Steuersatz für eine Fremdwährung (EWG-Konto) gültig ist, hier verweisen.
        ''' </summary>
        Public ReadOnly Property oWKz() As OLSysIInterop70.Waehrung Implements OLSysIInterop70.Umsatzsteuer.oWKz
            Get
                ' An engine value of Nothing reaches COM clients as Nothing. A new Waehrung
                ' wrapper is built on every read, so two reads give two different objects. Each of
                ' those objects subscribes to the engine currency's QueryRate through its
                ' WithEvents field.
                Dim realWaehrung As Renlarex.OfficeLine.Engine.Waehrung = _realUmsatzsteuer.Waehrung
                If realWaehrung Is Nothing Then
                    Return Nothing
                Else
                    Return New Waehrung(realWaehrung)
                End If
            End Get
        End Property

        ''' <summary >
        ''' Berechnet den MwSt. auf der Basis des Brutto-Betrags.
        ''' </summary>
        ''' <param name="cBrutto">Bruttobetrag, aus dem die Steuer aus dem Bruttobetrag extrahiert werden soll.</param>
        ''' <param name="lPeriode">Betragsdatum.</param>
        Public Function cSteuerBrutto(ByVal cBrutto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal Implements OLSysIInterop70.Umsatzsteuer.cSteuerBrutto
            ' bCalcEuErwerb defaults to False for callers that omit it. The engine does the
            ' calculation, and this wrapper only converts the result to Decimal.
            Return CType(_realUmsatzsteuer.GetSteuerBrutto(cBrutto, lPeriode, bCalcEuErwerb), Decimal)
        End Function

        ''' <summary >
        ''' Berechnet den MwSt. auf der Basis des Nettobetrags.
        ''' </summary>
        ''' <param name="cNetto">Nettobetrag, aus dem die Steuer auf den Netto addiert werden soll.</param>
        ''' <param name="lPeriode">Betragsdatum.</param>
        Public Function cSteuerNetto(ByVal cNetto As Decimal, ByVal lPeriode As Integer, Optional ByVal bCalcEuErwerb As Boolean = False) As Decimal Implements OLSysIInterop70.Umsatzsteuer.cSteuerNetto
            ' As in cSteuerBrutto, the calculation happens in the engine and only the type
            ' conversion happens here.
            Return CType(_realUmsatzsteuer.GetSteuerNetto(cNetto, lPeriode, bCalcEuErwerb), Decimal)
        End Function

        ''' <summary >
        ''' Falls ein Steuersatzänderung in der cStaffel oder Steuercode möglich sind,
        ''' kann man die Eigenschaften mit den Funktionen als Parameter ermitteln.
        ''' Achtung: lBuchungsperiode ist hier mit lBetragsdatum identisch.
        ''' </summary>
        Public Function nSteuercodeEval(ByVal lBelegperiode As Integer, ByVal lBuchungsperiode As Integer) As Short Implements OLSysIInterop70.Umsatzsteuer.nSteuercodeEval
            ' The arguments go to the engine in the same order: document period first, booking
            ' period second.
            Return _realUmsatzsteuer.GetSteuercode(lBelegperiode, lBuchungsperiode)
        End Function

        Public Function cSteuersatzPeriode(ByVal lPeriode As Integer) As Decimal Implements OLSysIInterop70.Umsatzsteuer.cSteuersatzPeriode
            ' The period is passed through unchanged, and the engine rate is only converted to
            ' Decimal.
            Return CType(_realUmsatzsteuer.GetSteuersatz(lPeriode), Decimal)
        End Function

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.Umsatzsteuer.vntUniversal70
            ' Only Case Else exists, so every function number raises VB error 5 and nothing is
            ' returned.
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70.Umsatzsteuer(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Repräsentiert Stammwährung oder eine Fremdwährung.
    ''' </summary>
    ''' <remarks></remarks>
    <ClassInterface(ClassInterfaceType.None)> _
    <ComDefaultInterface(GetType(OLSysIInterop70._Waehrung))> _
    <ComSourceInterfaces(GetType(OLSysIInterop70.__Waehrung))> _
    <ProgId("OLSysIInterop70.Waehrung")> _
    <Guid("0c0c5cc7-310e-47f5-b443-2ee29e1ace36")> _
    Public Class Waehrung
#Enable Warning BC42105 ' Funktion erreicht nicht immer einen Wert
        Implements OLSysIInterop70.Waehrung

        ''' <summary>
        ''' Declaring the field WithEvents means that assigning it in the constructor attaches
        ''' _realObject_QueryRate to the engine currency's QueryRate. The handler stays attached as
        ''' long as this field refers to that engine object.
        ''' </summary>
        Private WithEvents _realWaehrung As Renlarex.OfficeLine.Engine.Waehrung

        Public Sub New(ByVal realWaehrung As Renlarex.OfficeLine.Engine.Waehrung)
            ' The constructor is public but takes a parameter, so COM clients cannot create this
            ' class by ProgId. Instances come from .NET code such as Umsatzsteuer.oWKz.
            _realWaehrung = realWaehrung
        End Sub

        ''' <summary >
        ''' Gibt das korrespondiere Objekt aus Renlarex.OfficeLine.Engine.dll zurück.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Waehrung Implements OLSysIInterop70.Waehrung.GetRealObject
            Get
                Return _realWaehrung
            End Get
        End Property

        ''' <summary>
        ''' Ist Fremdwährung mit Eurokurs mit dieser Währung MÖGLICH an diesem Datum?
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum (Als Datum interprtierte Periodennummer)</param>
        ''' <param name="oCurrency">andere Währung, Default NULL referenziert automatisch Eigenwährung</param>
        Public Function bConvertible(ByVal lPeriode As Integer, ByVal oCurrency As OLSysIInterop70.Waehrung) As Boolean Implements OLSysIInterop70.Waehrung.bConvertible
            ' A currency of Nothing is passed to the engine as Nothing and is not replaced by any
            ' currency here.
            Return _realWaehrung.IsConvertible(lPeriode, Waehrung.GetInternalWaehrung(oCurrency))
        End Function

        ''' <summary>
        ''' Ist diese Währung EUR, also Eigenwährung oder nicht?
        ''' </summary>
        Public Function bEUR() As Boolean Implements OLSysIInterop70.Waehrung.bEUR
            Return _realWaehrung.IsEUR
        End Function

        ''' <summary>
        ''' Ist Fremdwährung hat mit der Eigenwährung kompatible Kurse (also alle Fremdwährungen, die unterhalb EUR35 gepflegt wurden) AN DIESEM Datum?
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum (Als Datum interprtierte Periodennummer)</param>
        Public Function bEURCompatible(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop70.Waehrung.bEURCompatible
            Return _realWaehrung.IsEURCompatible(lPeriode)
        End Function

        ''' <summary>
        ''' Ist Währung Eigenwährung?
        ''' </summary>
        ''' <param name="lPeriodeJahr">Jahr als Zahl</param>
        Public Function bEw(ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop70.Waehrung.bEw
            Return _realWaehrung.IsEigenwaehrung(lPeriodeJahr)
        End Function

        ''' <summary>
        ''' Gibt an, ob die Währung Eigenwährung ist oder für die gegebene Periode in Eigenwährung konvertierbar ist (Floatingfähigkeit).
        ''' </summary>
        ''' <param name="lPeriode">Periode</param>
        Public Function bEwCompatible(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop70.Waehrung.bEwCompatible
            Return _realWaehrung.IsEigenwaehrungCompatible(lPeriode)
        End Function

        ''' <summary>
        ''' Ist der Kurs an diesem Datum zwischen der gegebenen Währung und Eigenwährung Floatingfähig?
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum (Als Datum interprtierte Periodennummer)</param>
        ''' <param name="oCurrency">andere Währung, Default NULL referenziert automatisch Eigenwährung</param>
        Public Function bFloating(ByVal lPeriode As Integer, ByVal oCurrency As OLSysIInterop70.Waehrung) As Boolean Implements OLSysIInterop70.Waehrung.bFloating
            ' As in bConvertible, a currency of Nothing reaches the engine as Nothing.
            Return _realWaehrung.IsFloating(lPeriode, Waehrung.GetInternalWaehrung(oCurrency))
        End Function

        ''' <summary>
        ''' Ist die Währung eine Fremdwährung?
        ''' </summary>
        ''' <param name="lPeriodeJahr">Jahr als Zahl</param>
        Public Function bFw(ByVal lPeriodeJahr As Integer) As Boolean Implements OLSysIInterop70.Waehrung.bFw
            Return _realWaehrung.IsFremdwaehrung(lPeriodeJahr)
        End Function

        ''' <summary>
        ''' Gibt an, ob die Fremdwährung für die gegebene Periode in Eigenwährung konvertierbar ist (Floatingfähigkeit).
        ''' </summary>
        ''' <param name="lPeriode">Periode</param>
        Public Function bFwFloating(ByVal lPeriode As Integer) As Boolean Implements OLSysIInterop70.Waehrung.bFwFloating
            Return _realWaehrung.IsFloatingFremdwaehrung(lPeriode)
        End Function

        ''' <summary>
        ''' Berechnung eines Betrages auf Basis der Währung und des Kurses.
        ''' </summary>
        ''' <param name="cBetrag">Fremdwährungs- oder Eigenwährungsbetrag.</param>
        ''' <param name="dRate">Kurs zum Zugrundelegen der Berechnung.</param>
        ''' <param name="lPeriode">Betragsdatum.</param>
        ''' <param name="oCurrency">andere Währung, Default NULL referenziert automatisch Eigenwährung.</param>
        ''' <param name="nDecimals">Anzahl der Dezimalstellen, oder berechnen mit Standard der Euro = 2.</param>
        Public Function cCalcBetrag(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal cBetrag As Decimal, ByVal dRate As Double, ByVal oCurrency As OLSysIInterop70.Waehrung, ByVal nDecimals As Short) As Decimal Implements OLSysIInterop70.Waehrung.cCalcBetrag
            ' Unlike dCalcRate, a missing currency reaches the engine as Nothing in the
            ' full-argument call. nDecimals is passed through unchanged, including zero.
            Return CType(_realWaehrung.CalculateBetrag(nManID, lPeriode, cBetrag, dRate, GetInternalWaehrung(oCurrency), nDecimals), Decimal)
        End Function

        ''' <summary >
        ''' Rundet einen Betrag gemäß Diskret/Wahr-Rundung.
        ''' </summary>
        Public Function cRound(ByVal cValue As Decimal) As Decimal Implements OLSysIInterop70.Waehrung.cRound
            Return CType(_realWaehrung.Round(cValue), Decimal)
        End Function

        ''' <summary >
        ''' Rundet einen Kassenbetrag gemäß der Rundungsmodus.
        ''' </summary>
        Public Function cRoundCash(ByVal cValue As Decimal) As Decimal Implements OLSysIInterop70.Waehrung.cRoundCash
            Return CType(_realWaehrung.RoundCash(cValue), Decimal)
        End Function

        ''' <summary >
        ''' Für die (Standard)Kassen-Rundung ermittelt sich der Wert aus den Einstellungen
        ''' Erweitert-Integriert - Rechneroptionen - Währungen.
        ''' </summary>
        Public ReadOnly Property cRundung() As Decimal Implements OLSysIInterop70.Waehrung.cRundung
            Get
                Return CType(_realWaehrung.Rundung, Decimal)
            End Get
        End Property

        ''' <summary>
        ''' Ermittelt den Kurs einer Fremdwährung zur Basis an diesem Datum.
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum.</param>
        ''' <param name="cBetragA">Fremdwährungsbetrag oder unterer Betrag.</param>
        ''' <param name="cBetragB">Eigenwährungsbetrag oder oberer Betrag.</param>
        ''' <param name="oCurrency">Gemeinschaftswährung (default NULL referenziert automatisch Eigenwährung).</param>
        Public Function dCalcRate(ByVal lPeriode As Integer, ByVal cBetragA As Decimal, ByVal cBetragB As Decimal, Optional ByVal oCurrency As OLSysIInterop70.Waehrung = Nothing) As Double Implements OLSysIInterop70.Waehrung.dCalcRate
            If oCurrency Is Nothing Then
                ' An omitted currency uses the three-argument engine overload instead of passing
                ' Nothing to the four-argument one. Keep this split, because the two overloads are
                ' separate engine entry points.
                Return _realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB)
            Else
                Return _realWaehrung.CalulateRate(lPeriode, cBetragA, cBetragB, GetInternalWaehrung(oCurrency))
            End If
        End Function

        ''' <summary >
        ''' Notierung des Kurses.
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum.</param>
        ''' <param name="dRate">Kurswert.</param>
        Public Function dRateInfo(ByVal lPeriode As Integer, ByVal dRate As Double) As Double Implements OLSysIInterop70.Waehrung.dRateInfo
            Return _realWaehrung.GetRateNotierung(lPeriode, dRate)
        End Function

        ''' <summary >
        ''' Beitrittsdatum der Währung bei der EWG.
        ''' </summary>
        Public ReadOnly Property lBeitritt() As Integer Implements OLSysIInterop70.Waehrung.lBeitritt
            Get
                Return CType(_realWaehrung.Beitritt, Integer)
            End Get
        End Property

        Public Function nBezug(ByVal lPeriode As Integer) As Integer Implements OLSysIInterop70.Waehrung.nBezug
            Return CType(_realWaehrung.GetBezug(lPeriode), Integer)
        End Function

        ''' <summary > 
        ''' Anzahl der Nachkommastellen eines Währungsbetrags einer Mandantenwährung 
        ''' z.B. für eine Euro 
        ''' ist der Wert 2 
        ''' z.B. für eine österreichische Schilling ist Wert 0. 
        ''' </summary> 
        Public ReadOnly Property nNks() As Integer Implements OLSysIInterop70.Waehrung.nNks
            Get
                Return CType(_realWaehrung.Nachkommastellen, Integer)
            End Get
        End Property

        ''' <summary>
        ''' Dieses Ereignis tritt ein, wenn ein Kurs vom Server abgefragt wird,
        ''' in dessen Datenbank der Kurs nicht vorhanden ist.
        ''' </summary>
        ''' <param name="lPeriode">Betragsdatum.</param>
        ''' <param name="nMode">Kursart (Ein, Aus, Get).</param>
        ''' <param name="dRate">Fehlender Kurs</param>
        Public Event QueryRate(ByVal lPeriode As Integer, ByVal nMode As Short, ByRef dRate As Double)

        Public Function sAmountInLetters(ByVal cAmount As Decimal) As String Implements OLSysIInterop70.Waehrung.sAmountInLetters
            ' This is a Shared engine call, so the text depends only on cAmount and not on this
            ' currency.
            Return Renlarex.OfficeLine.Engine.Waehrung.GetAmountInLetters(cAmount)
        End Function

        ''' <summary > 
        ''' Text eines Kurses 
        ''' </summary>
        Public Function sRate(ByVal lPeriode As Integer, ByVal dRate As Double) As String Implements OLSysIInterop70.Waehrung.sRate
            Return _realWaehrung.GetRateInfo(lPeriode, dRate)
        End Function

        ''' <summary >
        ''' String oder ISO-Code der Währung für Basen.
        ''' </summary>
        Public ReadOnly Property sWkz() As String Implements OLSysIInterop70.Waehrung.sWkz
            Get
                Return _realWaehrung.Wkz
            End Get
        End Property

        ''' <summary >
        ''' Text aller zur Einheit relevanten Kurse oder Basen.
        ''' </summary>
        Public Function sWkzRate(ByVal lPeriode As Integer) As String Implements OLSysIInterop70.Waehrung.sWkzRate
            Return _realWaehrung.GetWkzRate(lPeriode)
        End Function

        ''' <summary >
        ''' Zugriff auf Kurse oder Umrechnungsmodus.
        ''' </summary>
        Public Property dRate(ByVal nManID As Short, ByVal lPeriode As Integer, ByVal nMode As OLSysIInterop70.WaehrungEnums) As Double Implements OLSysIInterop70.Waehrung.dRate
            Get
                ' No rate is held in this wrapper. Get and Set both go straight to the engine,
                ' keyed by client, period and mode.
                Return _realWaehrung.GetRate(nManID, lPeriode, nMode)
            End Get

            Set(ByVal value As Double)
                _realWaehrung.SetRate(nManID, lPeriode, nMode, value)
            End Set
        End Property

        ''' <summary >
        ''' Ausgabe des Kurses für die Umrechnung zur EW.
        ''' </summary>
        Public Function dUmrechnungEw(ByVal nManID As Short, ByVal lPeriodeJahr As Integer, ByVal nMode As OLSysIInterop70.WaehrungEnums) As Double Implements OLSysIInterop70.Waehrung.dUmrechnungEw
            Return _realWaehrung.UmrechnungskursZurEigenwaehrung(nManID, lPeriodeJahr, nMode)
        End Function

        Friend Shared Function GetInternalWaehrung(oCurrency As OLSysIInterop70.Waehrung) As Renlarex.OfficeLine.Engine.Waehrung
            ' Nothing maps to Nothing, and the engine decides what that means.
            If oCurrency Is Nothing Then
                Return Nothing
            Else
                ' Any argument other than Nothing must be an instance of this assembly's Waehrung
                ' class. A different implementation of the interface raises InvalidCastException.
                Return CType(oCurrency, Waehrung).GetRealObject
            End If
        End Function

        ' https://msdn.microsoft.com/library/8x8xa9td(v=vs.110).aspx 
        Private Sub _realObject_QueryRate(sender As Object, eventArgs As Renlarex.OfficeLine.Engine.QueryRateEventArgs) Handles _realWaehrung.QueryRate
            ' eventArgs.Value is passed to the ByRef dRate parameter. If the property is writable,
            ' VB copies the handler's value back into it after the call, and that is how a rate
            ' supplied by a COM client reaches the engine.
            RaiseEvent QueryRate(eventArgs.Periode, eventArgs.Mode, eventArgs.Value)
        End Sub

        ''' <summary>
        ''' This declaration satisfies the __Waehrung_Event interface. COM event sinks are served
        ''' through the public QueryRate, whose name matches the method of the source interface.
        ''' </summary>
        Private Event QueryRate1 As OLSysIInterop70.__Waehrung_QueryRateEventHandler Implements OLSysIInterop70.__Waehrung_Event.QueryRate

        Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.Waehrung.vntUniversal70
            ' Only Case Else exists, so every function number raises VB error 5 and nothing is
            ' returned.
            Select Case lngFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop70.Waehrung(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            End Select
        End Function

    End Class

End Namespace
