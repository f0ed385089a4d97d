''' <summary>
''' Gathers the module's fixed codes in one class that cannot be instantiated. It holds string codes
''' for resource-list types, production kinds, BDE events, import types and formula positions, and
''' Short codes for scheduling and feedback types. It also holds Integer keys for tenant properties,
''' and enums for order and position statuses, capacity kinds, batch assignment and price basis.
''' Callers compare stored column values against these members, so changing a value changes how
''' existing data is read. Several string constants share text across groups, so a value alone does
''' not show which group it belongs to.
''' </summary>
Public NotInheritable Class Konstanten

#Region "Konstruktor"

    ''' <summary>
    ''' The private constructor stops instances from being created; every member is a constant or a
    ''' nested enum reached through the class name.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

#Region "Konstanten"

#Region "Stücklistentypen"
    Public Const RessourcenListeTypMaterial As String = "MA"
    Public Const RessourcenListeTypFremdFertigung As String = "FF"
    Public Const RessourcenListeTypWerkzeug As String = "WZ"
    Public Const RessourcenListeTypVerschnitt As String = "VS"
    Public Const RessourcenListeTypBaugruppe As String = "BG"
    Public Const RessourcenListeTypArbeitsgang As String = "AG"
    Public Const RessourcenListeTypArbeitsplatz As String = "AP"
    Public Const RessourcenListeTypMitarbeiter As String = "HR"
    ''' <summary>
    ''' Has the same text as RessourcenListeTypMitarbeiter, so both constants compare equal and a
    ''' test against either one matches the same rows.
    ''' </summary>
    Public Const RessourcenListeTypArbeitsgangMitarbeiter As String = "HR"
    ''' <summary>
    ''' Combined codes join the assembly type and a member type with an underscore, giving five
    ''' characters instead of two.
    ''' </summary>
    Public Const RessourcenListeTypBaugruppeMaterial As String = "BG_MA"
    Public Const REssourcenListeTypBaugruppeFremdfertigung As String = "BG_FF"
#End Region

#Region "Terminierungsart"
    ''' <summary>
    ''' These are Short values, and 0 is also the default of an unset Short, so a scheduling field
    ''' that was never assigned reads as the backward value.
    ''' </summary>
    Public Const TerminierungsartRueckwaerts As Short = 0
    Public Const TerminierungsartVorwaerts As Short = 1
#End Region

#End Region

#Region "Sub-Enums"
    ''' <summary>
    ''' The aliases keine and Kapazitätsgruppe reuse the values of NichtDefiniert and
    ''' Kapazitaetsgruppe, so both spellings store the same number.
    ''' </summary>
    Public Enum RessourcenListeTypKapazitaetsstellenArten As Short
        NichtDefiniert = 0
        keine = NichtDefiniert
        Arbeitsplatz = 1
        Kapazitaetsgruppe = 2
        Kapazitätsgruppe = Kapazitaetsgruppe
        Mitarbeiter = 3
        Fremdfertiger = 4
    End Enum

    ''' <summary>
    ''' Each member equals 50000 plus the FAStati value of the same name; for example, Engpass 4
    ''' corresponds to 50004.
    ''' </summary>
    Public Enum FAStatusFarben
        OK = 50001
        Verfuegbar = 50002
        Machbar = 50003
        Engpass = 50004
    End Enum

    ''' <summary>
    ''' Position statuses add setup steps (20 to 30) and interruptions (25, 45) between Eingelastet
    ''' and Beendet. Begonnen is 40 here but 20 in FAStati, so the numbers of the two enums agree
    ''' only for Neu to Eingelastet and for Beendet.
    ''' </summary>
    Public Enum FAPositionStati As Short
        Neu = 0
        OK = 1
        Verfuegbar = 2
        Machbar = 3
        Engpass = 4
        Eingelastet = 10
        RuestenBegonnen = 20
        RuestenUnterbrochen = 25
        RuestenBeendet = 30
        Begonnen = 40
        Unterbrochen = 45
        Beendet = 50
    End Enum

    Public Enum FAStati As Short
        Neu = 0
        OK = 1
        Verfuegbar = 2
        Machbar = 3
        Engpass = 4
        Eingelastet = 10
        Begonnen = 20
        Beendet = 50
    End Enum

    ''' <summary>
    ''' Members are distinct bits that combine with Or; for example, Datenabruf Or
    ''' Stillstandsabgleich gives 5. MitVerarbeitung uses bit 64, so 16 and 32 are unassigned. Test
    ''' members with And or HasFlag, not with equality.
    ''' </summary>
    <Flags()>
    Public Enum BdeKonverterAbgleichArten
        None = 0
        Datenabruf = 1
        Mitarbeiterabgleich = 2
        Stillstandsabgleich = 4
        Fertigungsauftragsabgleich = 8
        MitVerarbeitung = 64
    End Enum

#End Region

#Region "Felder"
    ' Ausprägungen Rückmeldungstypen
    Public Const RueckmeldungsTypArbeitsplatz As Short = 1
    Public Const RueckmeldungsTypMaterial As Short = 2
    Public Const RueckmeldungsTypKosten As Short = 3
    Public Const RueckmeldungsTypFremdfertigung As Short = 4
    Public Const RueckmeldungsTypStillStand As Short = 5
    Public Const RueckmeldungsTypFertigmeldung As Short = 6
    Public Const RueckmeldungsTypVerschnitt As Short = 7
    Public Const RueckmeldungsTypWerkzeug As Short = 8
    ''' <summary>
    ''' These string codes sit beside the numeric feedback types 1 to 8, and "FM" is the same text
    ''' as BdeFertigmeldung.
    ''' </summary>
    Public Const RueckmeldungsTypTextFertigmeldung As String = "FM"
    Public Const RueckmeldungsTypTextStillstand As String = "SS"

    ' Ausprägungen Fertigungsart
    Public Const FertigungsartEigenfertigung As String = "EF"
    Public Const FertigungsartFremdfertigung As String = "FF"
    Public Const FertigungsartEinkauf As String = "EE"

    ' Konstanten BDE
    Public Const BdePauseStart As String = "PSB"
    Public Const BdePauseEnde As String = "PSE"
    Public Const BdeMitarbeiterKommt As String = "MAK"
    Public Const BdeMitarbeiterGeht As String = "MAG"
    Public Const BdeAuftragStart As String = "AGS"
    Public Const BdeAuftragEnde As String = "AGE"
    Public Const BdeAuftragUnterbrechungStart As String = "AGU"
    Public Const BdeAuftragUnterbrechungEnde As String = "UE"
    Public Const BdeMaterialEntnahme As String = "MAT"
    Public Const BdeManuelleZeit As String = "MAZ"
    Public Const BdeStillstandStart As String = "SSS"
    Public Const BdeStillstandEnde As String = "SSE"
    Public Const BdeFertigmeldung As String = "FM"
    Public Const BdeVerschnitt As String = "VS"
    Public Const BdeMitarbeiterKommtStorno As String = "MKS"
    Public Const BdeMitarbeiterGehtStorno As String = "MGS"

    ' Stücklisten-Import
    Public Const StuecklistenImportTypArbeitsplan As String = "AP"
    ''' <summary>
    ''' The "AP" above is the same text as RessourcenListeTypArbeitsplatz, so an import type can
    ''' only be told apart by the context in which it is read.
    ''' </summary>
    Public Const StuecklistenImportTypFertigungsauftrag As String = "FA"
    Public Const StuecklistenImportTypRessourcenliste As String = "RL"

    ' Formelpositionen
    Public Const FormelPositionTypAnzahl As String = "AZ"
    Public Const FormelPositionTypDimension1 As String = "D1"
    Public Const FormelPositionTypDimension2 As String = "D2"
    Public Const FormelPositionTypDimension3 As String = "D3"

    ' Fertigungsauftrag-Hintergrundfarben (Statusfarben)
    Public Const FertigungsauftragHintergrundStatusOk As Integer = &H3720E
    Public Const FertigungsauftragHintergrundStatusVerfuegbar As Integer = &HFF80 'grün
    Public Const FertigungsauftragHintergrundStatusMachbar As Integer = &H80FF 'gelb
    Public Const FertigungsauftragHintergrundStatusEngpass As Integer = &HF2 'rot

    ' BDE-Chargenvergabe
    Public Enum ChargenvergabeArten
        ''' <summary>
        ''' Manuell is 0, which is also the default of an unset ChargenvergabeArten variable.
        ''' </summary>
        Manuell = 0
        UebernahmeBelegnummer = 1
        UebernahmeMaterialcharge = 2
    End Enum

    'für Mandant.PropertyManager: Zugriff auf Standardeinstellungen, die über den Dialog "Diverse Einstellungen - Fertigungsaufträge" festgelegt 
    '                             werden.
    Public Const MandantenPropertyMaterialAuto As Integer = 50800
    ''' <summary>
    ''' These are Integer keys handed to the tenant property manager; they identify settings and are
    ''' not setting values, so they must match the keys under which the settings are stored.
    ''' </summary>
    Public Const MandantenPropertyMerkberechnung As Integer = 50830
    Public Const MandantenPropertyGemeinkostenzuschlag As Integer = 50831
    Public Const MandantenPropertyTeilFM As Integer = 50832
    Public Const MandantenPropertyGesamtFertigungsauftragSub As Integer = 50803

    'Property für die Einstellungen zu 'gesetzliche Rückverfolgbarkeit'
    Public Const MandantenPropertyAutorueckMaterial As Integer = 50850
    Public Const MandantenPropertyAutorueckArbeitsplatz As Integer = 50851
    Public Const MandantenPropertyAutorueckFremdfertigung As Integer = 50852

    'neue mandanten propert für allgemeine Einstellungen
    Public Const MandantenPropertyBaugruppen As Integer = 50860
    Public Const MandantenPropertyMaterialZugang As Integer = 50861
    Public Const MandantenPropertyGesamtfertigMeldung As Integer = 50862
    Public Const MandantenPropertyRuestzeiten As Integer = 50863
#End Region

#Region "Preisbasis"
    ''' <summary>
    ''' The enum starts at 1, so a PreisBasis left at its default of 0 matches no named member.
    ''' </summary>
    Public Enum PreisBasis As Short
        MittlererEK = 1
        KalkulatorischerEK = 2
        LetzterEK = 3
    End Enum
#End Region

End Class
