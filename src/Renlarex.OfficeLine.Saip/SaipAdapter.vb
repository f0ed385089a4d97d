Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Renlarex.Core.Licensing
Imports Renlarex.Core.Settings
Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.OfficeLine.Saip.Metrics
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.Saip

''' <summary>
''' Dieses Objekt kann beim starten von Anwendungen als Adapter zum SAIP verwendet werden.
''' </summary>
Public NotInheritable Class SaipAdapter

#Region "Fields"
    ''' <summary>
    ''' Der Name des Prozesses, der von diesem Adapter beim SAIP registriert wird.
    ''' </summary>
    Private Const _saipProcessName As String = "OfficeLine"

    ' allgemein
    Private Const _productApplication As String = "ProductApplication"
    Private Const _productAccessVersion As String = "ProductAccessVersion"
    ''' <summary>
    ''' This placeholder is written where a value could not be determined. It is reported like
    ''' any regular value.
    ''' </summary>
    Private Const _dataNotFound As String = "nicht ermittelbar"

    ' allgemeine Lizenz
    Private Const _licenseLine As String = "LicLine"

    ' Clients
    Private Const _licenseClientCountFull As String = "LicClientCountFull"
    ''' <summary>
    ''' The values of these constants are the keys in the reported data. Changing a value
    ''' changes what the telemetry service receives.
    ''' </summary>
    Private Const _licenseClientCountRewe As String = "LicClientCountRewe"
    Private Const _licenseClientCountWawi As String = "LicClientCountWawi"
    Private Const _licenseClientCountPPS As String = "LicClientCountPPS"
    Private Const _licenseClientCountBDE As String = "LicClientCountBDE"
    Private Const _licenseClientCountWebClient As String = "LicClientCountWebClient"
    Private Const _licenseClientCountReadOnlyClient As String = "LicClientCountReadOnlyClient"
    Private Const _licenseClientCountXrmBasic As String = "LicClientCountXrmBasic"
    Private Const _licenseClientCountXrmProfessional As String = "LicClientCountXrmProfessional"
    Private Const _licenseClientCountXrmEnterprise As String = "LicClientCountXrmEnterprise"

    ' Mandanten
    Private Const _licenseMandatorCount As String = "LicMandatorCount"

    ' Add-In-Option
    Private Const _licenseAddinOption As String = "LicAddinOption"

    ' Sprachpaket
    Private Const _licenseLanguageEnglish As String = "LicLanguageEnglish"

    ' andere Sprachpakete
    Private Const _licenseLanguageOther As String = "LicOtherLanguages"

    ' Änderung DLLs/COM-Objekte
    Private Const _licenseModifyDLLs As String = "LicModifyDLLs"

    ' Änderung Front-End
    Private Const _licenseModifyFrontEnd As String = "LicModifyFrontEnd"

    ' Security-Package
    Private Const _licenseSecurityPackage As String = "LicSecurityPackage"

    ' Mehrbenutzer Komfort
    Private Const _licenseMultiUserKomfort As String = "LicMehrbenutzerKomfort"

    ' Kennzahlenlizenz für Line
    Private Const _licenseKennzahlen As String = "LicKennzahlen"

    ' Subscription-Protection
    Private Const _licenseSubscription As String = "LicSubscription"

    ' TSE 
    Private Const _licenseUserCAL As String = "LicUserCAL"

    ' Sage 100
    Private Const _licenseSage100 As String = "LicSage100"

    ' Lizenz Advanced
    Private Const _licenseAdvanced As String = "LicAdvanced"

    ' Lizenz Workflow
    Private Const _licenseWorkflow As String = "LicWorkflow"

    ' Lizenz App-Designer erweitert
    Private Const _licenseAppDesignerExtended As String = "LicAppDesignerExtended"

    ' Lizenz CRM-Integration
    Private Const _licenseCRMIntegration As String = "LicCRMIntegration"

    ' Lizenz CRM-Integration (angepasst)
    Private Const _licenseCRMIntegrationAngepasst As String = "LicCRMIntegrationAngepasst"

    ' Partnerlizenz
    Private Const _licenseBusinessPartnerLicense As String = "LicBusinessPartnerLicense"

    ' Deutsche Lizenz
    Private Const _licenseContainsGermanLicense As String = "LicContainsGermanLicense"

    ' Österreichische Lizenz
    Private Const _licenseContainsAustrianLicense As String = "LicContainsAustrianLicense"

    ' Schweizer Lizenz
    Private Const _licenseContainsSwissLicense As String = "LicContainsSwissLicense"

    ' Lizenz Online-Shop
    Private Const _licenseWebshop As String = "LicWebshop"

    ' Lizenz OfficeLine-24
    Private Const _licenseOfficeLine24 As String = "LicOfficeLine24"

    ' Lizenz Oldtimer
    Private Const _licenseOldtimer As String = "LicOldtimer"

    ' Flexible Datenanalyse
    Private Const _licenseFlexibleDataAnalysis As String = "LicFlexibleDataAnalysis"

    ' Lizenz Kommunikationspaket
    Private Const _licenseCommunicationPackage As String = "LicCommunicationPackage"

    ' Lizenz Erweiterte Druckereinstellungen
    Private Const _licenseAdvancedPrinterSettings As String = "LicAdvancedPrinterSettings"

    ' ============================================================
    ' WAWI 
    ' ============================================================

    ' Lizenz Produktion
    Private Const _licenseWawiProduktion As String = "LicWawiProduktion"

    ' Lizenz Absatzplanung
    Private Const _licenseWawiAbsatzplanung As String = "LicWawiAbsatzplanung"

    ' Lizenz Chargen
    Private Const _licenseWawiChargen As String = "LicWawiChargen"

    ' Lizenz EDI Export
    Private Const _licenseWawiEdiExport As String = "LicWawiEdiExport"

    ' Lizenz EDI Import
    Private Const _licenseWawiEdiImport As String = "LicWawiEdiImport"

    ' Lizenz Lieferantenwaren Überwachung
    Private Const _licenseWawiLiefUeberwachung As String = "LicWawiErwLiefÜberwachung"

    ' Lizenz Lagerhaltung
    Private Const _licenseWawiLager As String = "LicWawiErwLager"

    ' Lizenz Intrastat
    Private Const _licenseWawiIntrastat As String = "LicWawiIntrastat"

    ' Lizenz Kommissionierung
    Private Const _licenseWawiKommissionierung As String = "LicWawiKommissionierung"

    ' Lizenz Produktkonfigurator
    Private Const _licenseWawiProduktkonfigurator As String = "LicWawiProduktkonfigurator"

    ' Lizenz Projekt
    Private Const _licenseWawiProjekt As String = "LicWawiProjekt"

    ' Lizenz Rahmenaufträge
    Private Const _licenseWawiRahmenauftraege As String = "LicWawiRahmenauftraege"

    ' Lizenz Unternehmensworkflow
    Private Const _licenseWawiUnternehmensworkflow As String = "LicWawiUnternehmensworkflow"

    ' Lizenz Varianten
    Private Const _licenseWawiVarianten As String = "LicWawiVarianten"

    ' Lizenz Vertragsverwaltung
    Private Const _licenseWawiVertragsverwaltung As String = "LicWawiVertragsverwaltung"

    ' Lizenz nicht skontierfähige Artikel
    Private Const _licenseWawiNichtSkontierfaehigeArtikel As String = "LicWawiNichtSkontierfaehigeArtikel"

    ' Lizenz Sammelrechnungen EK
    Private Const _licenseWawiSammelrechnungEK As String = "LicWawiSammelrechnungEK"

    ' Lizenz ZUGFeRD
    ' Hinweis: ZUGFeRD ist ein deutsches Format für strukturierte Rechnungsdaten, welches als 
    ' Ergänzung zur bekannten PDF-Rechnung in der Praxis einsetzbar ist. Dabei werden die 
    ' Rechnungsdaten im XML-Format generiert und in die PDF-Daten eingebettet. Die Integration 
    ' erlaubt Unternehmen zusätzliche Einsparpotenzial entlang der Wertschöpfungskette.
    Private Const _licenseWawiZugferd As String = "LicWawiZugferd"

    ' ============================================================
    ' PPS / BDE
    ' ============================================================

    ' Lizenz BDE
    Private Const _licensePpsBdeGrundmodul As String = "LicPPSBDEGrundmodul"
    ' Lizenz PPS (bis 8.1.x aka Disposition)
    Private Const _licensePpsDisposition As String = "LicPPSFertigungsdisposition"

    ' Lizenz Flexible Kalkulation
    Private Const _licensePpsFlexKalkulation As String = "LicPPSFlexibleKalkulation"

    ' Lizenz Fremdfertigung
    Private Const _licensePpsFremdfertigung As String = "LicPPSFremdfertigung"

    ' Lizenz Projektcockpit
    Private Const _licensePpsProjektcockpit As String = "LicPPSProjektcockpit"

    ' Lizenz Warenwirtschaftsbildschirme in PPS
    Private Const _licensePpsGrp As String = "LicPPSGRP"

    ' Lizenz Projektfertigung PPS
    Private Const _licensePpsProjektfertigung As String = "LicPPSProjektfertigung"

    ' ============================================================
    ' REWE
    ' ============================================================

    ' Lizenz OP-Verwaltung
    Private Const _licenseReweOPVerwaltung As String = "LicReweOPVerwaltung"

    ' Lizenz Anlagenbuchhaltung
    Private Const _licenseReweAnbu As String = "LicReweAnbu"

    ' Lizenz AZV-Verfahren
    Private Const _licenseReweAzv As String = "LicReweAZV"

    ' Lizenz Budgetierung
    Private Const _licenseReweBudget As String = "LicReweBudgetierung"

    ' Lizenz erweiterte Kostenumlage
    Private Const _licenseReweKostenumlage As String = "LicReweErwKostenumlage"

    ' Lizenz Girostar
    Private Const _licenseReweGirostar As String = "LicReweGirostar"

    ' Lizenz IAS/IFRS
    Private Const _licenseReweIas As String = "LicReweIAS"

    ' Lizenz Konzern-REWE
    Private Const _licenseReweKonzernRewe As String = "LicReweKonzernRewe"

    ' Lizenz Online-Banking
    Private Const _licenseReweOnlineBanking As String = "LicReweOnlineBanking"

    ' Lizenz Datev-Import
    Private Const _licenseReweDatevImport As String = "LicReweDatevImport"

    ' wird als Unterscheidung verwendet, da sich die DUBLETTEN- und RECHNUNGSEINGANGSPROZESS-Lizenz derzeit
    ' auf WAWI und REWE-LIZENZEN beziehen
    ' Lizenz Dubletten (aber bezogen auf das jeweilige Modul)
    Private Const _licenseReweWawiDubletten As String = "LicReweAbfDubletten"

    ' Lizenz Rechnungseingangsprozess (aber bezogen auf das jeweilige Modul)
    Private Const _licenseReweWawiRechnungsEingangsProzess As String = "LicReweAbfRechnungsEingangsProzess"

    ' ============================================================
    ' Betriebssystem
    ' ============================================================
    Private Const _osName As String = "OSName"
    Private Const _osServicePack As String = "OSServicePack"
    ''' <summary>
    ''' The values of _osArchitecture and _osLanguage are also used as property names in the
    ''' Win32_OperatingSystem query. They must stay equal to those WMI property names, or the
    ''' values disappear from the report.
    ''' </summary>
    Private Const _osArchitecture As String = "OSArchitecture"
    Private Const _osLanguage As String = "OSLanguage"
    Private Const _computerPhysicalMemory As String = "ComputerPhysicalMemory"
    Private Const _computerNumberOfProcessors As String = "ComputerNumberOfProcessors"
    Private Const _computerNameHash As String = "ComputerNameHash"
    Private Const _computerNumberOfLogicalProcessors As String = "ComputerNumberOfLogicalProcessors"

    ' ============================================================
    ' Prozessor
    ' ============================================================
    Private Const _cpuArchitecture As String = "CPUArchitecture"
    Private Const _cpuCaption As String = "CPUCaption"
    Private Const _cpuName As String = "CPUName"
    Private Const _cpuClockSpeed As String = "CPUClockSpeed"
    Private Const _cpuManufacturer As String = "CPUManufacturer"
    Private Const _cpuNumberOfCores As String = "CPUNumberOfCores"
    Private Const _cpuNumberOfLogicalProcessors As String = "CPUNumberOfLogicalProcessors"

    ' ============================================================
    ' Monitor
    ' ============================================================
    Private Const _displayCount As String = "DisplayCount"
    ''' <summary>
    ''' These are used as prefixes, with a two-digit screen index appended for each screen.
    ''' </summary>
    Private Const _displayResolutionWidth As String = "DisplayResolutionWidth"
    Private Const _displayResolutionHeight As String = "DisplayResolutionHeight"

    Private _sessionManager As ISessionManager = New SessionManager()
    Private _session As ISession
    Private _counterData As CounterData
    Private _systemData As SystemData
    ''' <summary>
    ''' This is set once the hardware data has been gathered and is reset when the session ends.
    ''' </summary>
    Private _dataCollected As Boolean = False
#End Region

    ''' <summary>
    ''' The token must be a GUID in any format Guid.TryParse accepts. Nothing, empty or
    ''' whitespace-only text raises ArgumentNullException, and other unparsable text raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub BeginSession(token As String)
        If token Is Nothing OrElse String.IsNullOrEmpty(token.Trim()) Then
            Throw New ArgumentNullException(NameOf(token))
        End If

        Dim uuid As Guid
        If Not Guid.TryParse(token, uuid) Then
            Throw New ArgumentOutOfRangeException(NameOf(token), token, My.Resources.Resources.TokenNotValidFormat(token))
        End If

        If _sessionManager IsNot Nothing Then
            ' Every recording method depends on _session being set here. Before that they all
            ' return silently and record nothing.
            _session = _sessionManager.BeginSession(_saipProcessName, 0, uuid)
        End If
    End Sub

    Public Sub EndSession()
        ' Calling this before BeginSession, or a second time, does nothing. Id is read before
        ' Dispose because the session object is gone afterwards.
        If _sessionManager IsNot Nothing AndAlso _session IsNot Nothing Then
            _sessionManager.EndSession(_session.Id)
            _session.Dispose()
            _session = Nothing
            _counterData = Nothing
            _systemData = Nothing
            _dataCollected = False
        End If
    End Sub

    Public Sub CreateOrIncreaseCounter(id As String)
        If String.IsNullOrEmpty(id) Then
            Return
        End If

        ' Without an open session no counter object exists, and the id is dropped without an
        ' error.
        CreateCounterDataObject()
        If _counterData IsNot Nothing Then
            _counterData.IdToCount = id
        End If
    End Sub

    Public Sub SetCounterValue(id As String, value As UInt32)
        If String.IsNullOrEmpty(id) Then
            Return
        End If

        CreateCounterDataObject()
        If _counterData IsNot Nothing Then
            _counterData.SetIdWithCount(id, value)
        End If
    End Sub

    Public Sub CreateOrSetSystemData(id As String, value As String)
        ' An empty value is ignored, so an existing entry cannot be cleared through this
        ' method.
        If String.IsNullOrEmpty(id) OrElse String.IsNullOrEmpty(value) Then
            Return
        End If

        CreateSystemDataObject()
        If _systemData IsNot Nothing Then
            ' Custom ids share one dictionary with the collected data. An id equal to one of
            ' the constant keys overwrites a collected value or is overwritten by a later
            ' collection.
            _systemData(id) = value
        End If
    End Sub

    ''' <summary>
    ''' The counter object is created at most once, for the session that is open at that moment,
    ''' and is then reused for every later counter.
    ''' </summary>
    Private Sub CreateCounterDataObject()
        If _session IsNot Nothing AndAlso _counterData Is Nothing Then
            _counterData = CType(_session.CreateMetricObject(CounterData.TypeGuid), CounterData)
        End If
    End Sub

    Public Sub CollectSystemData()
        CreateSystemDataObject()
        If _systemData IsNot Nothing Then
            CollectData()

            ' Unlike the hardware data, the Access version is read again on every call.
            Dim version = GetAccessVersion()

            ' If no version is found, no key is written and any earlier value stays in place.
            If Not String.IsNullOrEmpty(version) Then
                ' die Version des installierten Access-Clients
                _systemData(_productAccessVersion) = version
            End If
        End If
    End Sub

    Private Function GetAccessVersion() As String
        Dim accessRootPath As String
        ' Only the Office 15.0 Access install root under HKLM is consulted. An Access client
        ' registered under another version key is reported as not installed.
        Using accessRegKey = New LocalRegistryAccess(Registry.LocalMachine, String.Empty)
            ' Versionsinformation aus der Registry holen
            accessRootPath = accessRegKey.QueryValueString("SOFTWARE\Microsoft\Office\15.0\Access\InstallRoot", "Path", Nothing)
            If String.IsNullOrEmpty(accessRootPath) Then
                accessRegKey.Dispose()
                Return Nothing
            End If
        End Using

        Dim accessClientExe = Path.Combine(accessRootPath, "MSACCESS.exe")
        If String.IsNullOrEmpty(accessClientExe) OrElse Not File.Exists(accessClientExe) Then
            Return Nothing
        End If

        Dim accessFileVersion = FileVersionInfo.GetVersionInfo(accessClientExe)
        If accessFileVersion Is Nothing Then
            Return Nothing
        End If

        ' FileVersion comes from the version resource of the executable and may itself be
        ' Nothing. The caller treats that the same as no Access client.
        Return accessFileVersion.FileVersion
    End Function

#Region "Systemdaten"
    ' Kapsel von CollectSystemData
    Private Sub CollectData()
        ' Hardware, operating system and display data are gathered once per adapter. Later
        ' calls skip them, so changes such as a newly attached monitor are not seen by this
        ' instance.
        If _systemData IsNot Nothing AndAlso _dataCollected = False Then
            CollectComputerData()
            ' This must run after CollectComputerData. The OSArchitecture read from
            ' Win32_OperatingSystem replaces the "32-Bit" or "64-Bit" derived from SystemType.
            ' If that class lacks the property, the placeholder rule keeps the earlier value.
            CollectOperatingSystemData()
            CollectCPUData()
            CollectDisplayData()
            _dataCollected = True
        End If
    End Sub

    Private Sub CollectComputerData()
        Dim osArchValues() As String = New String() {"32-Bit", "64-Bit"}

        If _systemData Is Nothing Then Exit Sub

        ' Daten von Win32_ComputerSystem erfragen
        Dim data As Dictionary(Of String, String) = _
        GetManagementObjectData("Win32_ComputerSystem", New String() {"TotalPhysicalMemory", "SystemType", "NumberOfProcessors", _
                                                                      "NumberOfLogicalProcessors"})
        If data Is Nothing Then Exit Sub
        ' TotalPhysicalMemory is the WMI byte count, passed on as text.
        CopyDataToDictionary(data, "TotalPhysicalMemory", _computerPhysicalMemory)

        ' os-architektur von Win32_ComputerSystem prüfen und einfügen
        If data.ContainsKey("SystemType") Then
            ' SystemType reads like "X86-based PC" or "x64-based PC". StartsWith is
            ' case-sensitive, so the casing here must match. Any other value adds no
            ' TempArchitecture entry, which leads to the placeholder unless a value is already
            ' set.
            If data("SystemType").StartsWith("X86") Then
                data.Add("TempArchitecture", osArchValues(0))
            ElseIf data("SystemType").StartsWith("x64") Then
                data.Add("TempArchitecture", osArchValues(1))
            End If
        End If

        ' TempArchitecture is a scratch key that exists only in the local dictionary. It lets
        ' CopyDataToDictionary write either the mapped text or the placeholder.
        CopyDataToDictionary(data, "TempArchitecture", _osArchitecture)
        CopyDataToDictionary(data, "NumberOfProcessors", _computerNumberOfProcessors)
        CopyDataToDictionary(data, "NumberOfLogicalProcessors", _computerNumberOfLogicalProcessors)

        ' Only the hash of the machine name goes into the report, never the name itself.
        _systemData.Item(_computerNameHash) = GetHash(Environment.MachineName)
    End Sub

    ''' <summary>
    '''   Gibt den MD5-Hash zu einem Text als Hex-String zurück.
    ''' </summary>
    ''' <param name = "input">Text, zu welchem der MD5-Hash erzeugt werden soll.</param>
    Private Function GetHash(input As String) As String
        ' Encoding.Default is the system ANSI code page. A machine name with non-ASCII
        ' characters can therefore produce a different hash under a different code page. "x2"
        ' gives two lowercase hex digits per byte, so the 16 MD5 bytes become a 32-character
        ' string.
        Dim hash = MD5.Create.ComputeHash(Encoding.Default.GetBytes(input))
        Dim sb As New StringBuilder()

        For i = 0 To hash.Length - 1
            sb.Append(hash(i).ToString("x2"))
        Next

        Return sb.ToString()
    End Function

    Private Sub CollectOperatingSystemData()
        If _systemData Is Nothing Then Exit Sub

        ' Daten erfragen
        Dim data = GetManagementObjectData(
            "Win32_OperatingSystem",
            New String() {
                "Caption",
                "ServicePackMajorVersion",
                "ServicePackMinorVersion",
                _osArchitecture,
                _osLanguage
            }
        )
        If data Is Nothing Then Exit Sub

        ' Betriebssystem
        CopyDataToDictionary(data, "Caption", _osName)

        ' Service-Pack
        If data.ContainsKey("ServicePackMajorVersion") OrElse data.ContainsKey("ServicePackMinorVersion") Then
            ' The service pack is reported as "major.minor", for example "0.0" on a system
            ' with no service pack installed.
            _systemData.Item(_osServicePack) = data("ServicePackMajorVersion") & "." & data("ServicePackMinorVersion")
        Else
            _systemData.Item(_osServicePack) = _dataNotFound
        End If

        ' Betriebssystem-Architektur
        CopyDataToDictionary(data, _osArchitecture, _osArchitecture)

        ' Betriebssystem-Sprache
        CopyDataToDictionary(data, _osLanguage, _osLanguage)
    End Sub

    Private Sub CollectCPUData()
        If _systemData Is Nothing Then Exit Sub

        ' Daten erfragen
        Dim data = GetManagementObjectData(
            "Win32_Processor",
            New String() {
                "Architecture",
                "Caption",
                "Name",
                "CurrentClockSpeed",
                "Manufacturer",
                "NumberOfCores",
                "NumberOfLogicalProcessors"
            }
        )
        If data Is Nothing Then Exit Sub

        ' Prozessor-Architektur
        If data.ContainsKey("Architecture") Then
            ' The codes are the Win32_Processor Architecture values. Unlisted codes are
            ' reported with their number, so new ones remain recognizable.
            Select Case Convert.ToInt32(data("Architecture"))
                Case 0
                    _systemData.Item(_cpuArchitecture) = "x86"
                Case 1
                    _systemData.Item(_cpuArchitecture) = "MIPS"
                Case 2
                    _systemData.Item(_cpuArchitecture) = "Alpha"
                Case 3
                    _systemData.Item(_cpuArchitecture) = "PowerPC"
                Case 6
                    _systemData.Item(_cpuArchitecture) = "Intel Itanium"
                Case 9
                    _systemData.Item(_cpuArchitecture) = "x64"
                Case Else
                    _systemData.Item(_cpuArchitecture) = "unbekannt (ID=" & data("Architecture") & ")"
            End Select
        Else
            _systemData.Item(_cpuArchitecture) = _dataNotFound
        End If

        ' Caption
        CopyDataToDictionary(data, "Caption", _cpuCaption)

        ' Name
        CopyDataToDictionary(data, "Name", _cpuName)

        ' Clock-Speed
        CopyDataToDictionary(data, "CurrentClockSpeed", _cpuClockSpeed)

        ' Hersteller
        CopyDataToDictionary(data, "Manufacturer", _cpuManufacturer)

        ' Number of cores
        CopyDataToDictionary(data, "NumberOfCores", _cpuNumberOfCores)

        ' Logische Prozessoren
        CopyDataToDictionary(data, "NumberOfLogicalProcessors", _cpuNumberOfLogicalProcessors)
    End Sub

    ' Monitor-Informationen
    Private Sub CollectDisplayData()
        If _systemData Is Nothing Then Exit Sub

        Dim i As Integer

        ' Anzahl der Monitore zwischenspeichern
        _systemData(_displayCount) = Screen.AllScreens.Length.ToString()

        ' Über alle Monitore schleifen
        i = 0
        ' The screen index is appended as a two-digit suffix, in the order of
        ' Screen.AllScreens. For example, a second screen at 1920x1080 gives
        ' DisplayResolutionWidth01 = "1920" and DisplayResolutionHeight01 = "1080". From the
        ' 101st screen on, the suffix has three digits.
        For Each displayScreen As Screen In Screen.AllScreens
            ' Breite
            _systemData(_displayResolutionWidth & i.ToString("00")) = displayScreen.Bounds.Width.ToString()
            ' Höhe
            _systemData(_displayResolutionHeight & i.ToString("00")) = displayScreen.Bounds.Height.ToString()

            ' Zähler inkrementieren
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Führt mehrere WQL-Abfragen mit unterschiedlichen Suchausdrücken im selben Scopus aus, und gibt das Ergebnis
    ''' zurück.
    ''' </summary>
    ''' <param name="scope">
    ''' Der Sichtbereich, innerhalb das WQL-Ergebnis geliefert werden soll, z.B. "Win32_Service".
    ''' </param>
    ''' <param name="queries">
    ''' Eine Auflistung aller Text-Elemente, welche Abgefragt werden sollen, z.B. Description, StartName, State.
    ''' </param>
    ''' <returns>
    ''' Liefert das Ergebnis von WQL-Anfragen, gruppiert in einen Dictionary.
    ''' </returns>
    Private Function GetManagementObjectData(scope As String, ParamArray queries() As String) As Dictionary(Of String, String)
        ' Nothing comes back only for an empty class name or an empty list of names. Callers
        ' then skip their whole block.
        If String.IsNullOrEmpty(scope) Then Return Nothing

        If queries.Length = 0 Then Return Nothing

        Dim data As New Dictionary(Of String, String)
        Dim key As String
        ' scope is inserted as a WMI class name into the query text, and every caller here
        ' passes a fixed name. All properties of the class are queried, but only the names in
        ' queries are kept.
        Using mos As New ManagementObjectSearcher(String.Format("SELECT * FROM {0}", scope))
            Using results = mos.Get()
                For Each mo As ManagementObject In results
                    For Each key In queries
                        Try
                            ' A property that is missing on the instance or null makes the indexer or
                            ' ToString throw, and the empty Catch skips it, so callers see the key as
                            ' absent rather than an error. A name repeated in queries is skipped the
                            ' same way, and the first value is kept.
                            data.Add(key, mo(key).ToString().Trim())
                        Catch
                        End Try
                    Next
                    ' Only the first instance returned is read. Win32_Processor returns one instance
                    ' per processor socket, so on a multi-socket machine only the first processor is
                    ' reported.
                    Exit For
                Next
            End Using
        End Using

        ' If the class returns no instance, the result is an empty dictionary, not Nothing.
        ' CopyDataToDictionary then writes nothing for it, not even the placeholder.
        Return data
    End Function

    Private Sub CopyDataToDictionary(source As Dictionary(Of String, String), sourceKey As String, targetKey As String)
        If _systemData Is Nothing OrElse source Is Nothing OrElse
           source.Count = 0 OrElse String.IsNullOrEmpty(sourceKey) OrElse
           String.IsNullOrEmpty(targetKey) Then
            Exit Sub
        End If

        ' A value that was found always overwrites the target. A missing source key writes the
        ' placeholder only if the target is still unset, so a value written earlier from
        ' another WMI class survives.
        If source.ContainsKey(sourceKey) Then
            If _systemData.Contains(targetKey) Then
                _systemData.Item(targetKey) = source(sourceKey)
            Else
                _systemData.Item(targetKey) = source(sourceKey)
            End If
        Else
            If Not _systemData.Contains(targetKey) Then
                _systemData.Item(targetKey) = _dataNotFound
            End If
        End If
    End Sub
#End Region

#Region "Lizenzdaten"
    ''' <summary>
    ''' The token is dereferenced without a check, so Nothing raises a NullReferenceException.
    ''' Without an open session nothing is written.
    ''' </summary>
    Public Sub CollectLicenseData(token As ApplicationToken)
        CreateSystemDataObject()
        If _systemData Is Nothing Then Exit Sub

        ' Produkt Access (P; A; S; F)
        Dim productApplication As String = token.Name
        _systemData(_productApplication) = productApplication

        ' Allgemeine Lizenz
        ' CountryCode:
        ' 1 = Deutschland
        ' 2 = Schweiz
        ' 4 = Österreich
        ' enthält die System-Lizenz eine deutsche Komponente?
        _systemData(_licenseContainsGermanLicense) = BooleanToString(LicenseService.LicenseInfo.CountryAvailable(ApplicationToken.System, 1))
        ' enthält die System-Lizenz eine schweizerische Komponente?
        _systemData(_licenseContainsSwissLicense) = BooleanToString(LicenseService.LicenseInfo.CountryAvailable(ApplicationToken.System, 2))
        ' enthält die System-Lizenz eine österreichische Komponente?
        _systemData(_licenseContainsAustrianLicense) = BooleanToString(LicenseService.LicenseInfo.CountryAvailable(ApplicationToken.System, 4))

        ' allgemeine Zusatzoptionen ermitteln
        CollectLicenseDataSystem(LicenseService.LicenseInfo.GetLicense(ApplicationToken.System))

        ' WAWI-Zusatzoptionen ermitteln
        CollectLicenseDataWawi(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Abf), token.Name = "Abf")
        ' The Rewe, Abf and Produktion licenses are fetched again below for the client counts.
        ' The feature calls and the count calls are independent of each other.
        CollectLicenseDataWawi2(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Abf2))

        ' PPS-Zusatzoptionen ermitteln
        CollectLicenseDataPPS(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Produktion))

        ' REWE-Zusatzoptionen ermitteln
        CollectLicenseDataRewe(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Rewe), token.Name = "Rewe")

        ' Clients Full (P,S,F)
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.FullClient), _licenseClientCountFull)

        ' Clients Rewe (P,S,F)
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Rewe), _licenseClientCountRewe)

        ' Clients Wawi
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Abf), _licenseClientCountWawi)

        ' Clients Pps (inkl. Projektfertigung)
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.Produktion), _licenseClientCountPPS)

        ' Clients Bde
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.BDE), _licenseClientCountBDE)

        ' Clients WebClient
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.WebClient), _licenseClientCountWebClient)

        ' Clients ReadOnlyClient
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.ReadOnlyClient), _licenseClientCountReadOnlyClient)

        ' Clients Xrm
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.XRMBasic), _licenseClientCountXrmBasic)
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.XRMProfessional), _licenseClientCountXrmProfessional)
        CollectLicenseClientCount(LicenseService.LicenseInfo.GetLicense(ApplicationToken.XRMEnterprise), _licenseClientCountXrmEnterprise)
    End Sub

    Private Sub CollectLicenseDataSystem(lic As ILicense)
        ' A missing or invalid system license leaves every key below unwritten. Client counts
        ' behave differently and fall back to "0".
        If lic Is Nothing OrElse Not lic.IsValid() Then
            Return
        End If

        ' Basic ?
        If lic.OptionAvailable(LicenseOption.Basic) Then
            ' Basic wins when both options are present. With neither option, _licenseLine is
            ' not written at all.
            _systemData(_licenseLine) = "Line Basic"
            ' Business ?
        ElseIf lic.OptionAvailable(LicenseOption.Business) Then
            _systemData(_licenseLine) = "Line Business"
        End If

        ' Mandanten
        _systemData(_licenseMandatorCount) = lic.Clients.ToString()

        ' Partnerlizenz
        _systemData(_licenseBusinessPartnerLicense) = BooleanToString(LicenseService.LicenseInfo.CustomerInfo.CustomerStatus = LicenseCustomerStatus.Fachhaendler)

        ' Sprachpaket inkl. Englisch
        _systemData(_licenseLanguageEnglish) = BooleanToString(lic.OptionAvailable(LicenseOption.LanguageEnglish))

        ' Add-In-Option
        _systemData(_licenseAddinOption) = BooleanToString(lic.OptionAvailable(LicenseOption.OptionsInstallation))

        ' Änderung DLLs/COM-Objekte
        _systemData(_licenseModifyDLLs) = BooleanToString(lic.OptionAvailable(LicenseOption.AppDesigner2))

        ' Änderung Front-End
        _systemData(_licenseModifyFrontEnd) = BooleanToString(lic.OptionAvailable(LicenseOption.AppDesigner))

        ' weitere Sprachen
        _systemData(_licenseLanguageOther) = BooleanToString(lic.OptionAvailable(LicenseOption.LanguageOther))

        ' Security-Package
        _systemData(_licenseSecurityPackage) = BooleanToString(lic.OptionAvailable(LicenseOption.SecurityPackage))

        ' Mehrbenutzer Komfort
        _systemData(_licenseMultiUserKomfort) = BooleanToString(lic.OptionAvailable(LicenseOption.OptionsInstallation))

        ' Kennzahlenlizenz für Line
        _systemData(_licenseKennzahlen) = BooleanToString(lic.OptionAvailable(LicenseOption.KPI))

        ' Subscription-Protection
        _systemData(_licenseSubscription) = BooleanToString(lic.OptionAvailable(LicenseOption.SubscriptionProtection))

        ' TSE
        _systemData(_licenseUserCAL) = BooleanToString(lic.OptionAvailable(LicenseOption.UserCAL))

        ' Sage 100
        _systemData(_licenseSage100) = BooleanToString(lic.OptionAvailable(LicenseOption.Sage100))

        ' Lizenz Advanced
        _systemData(_licenseAdvanced) = BooleanToString(lic.OptionAvailable(LicenseOption.Advanced))

        ' Lizenz Workflow
        _systemData(_licenseWorkflow) = BooleanToString(lic.OptionAvailable(LicenseOption.Workflow))

        ' Lizenz App-Designer erweitert
        _systemData(_licenseAppDesignerExtended) = BooleanToString(lic.OptionAvailable(LicenseOption.AppDesignerExtended))

        ' Lizenz CRM-Integration
        _systemData(_licenseCRMIntegration) = BooleanToString(lic.OptionAvailable(LicenseOption.CrmIntegration))

        ' Lizenz CRM-Integration (angepasst)
        _systemData(_licenseCRMIntegrationAngepasst) = BooleanToString(lic.OptionAvailable(LicenseOption.CrmSageUK))

        ' Lizenz Online-Shop
        _systemData(_licenseWebshop) = BooleanToString(lic.OptionAvailable(LicenseOption.Webshop))

        ' Lizenz OfficeLine-24
        _systemData(_licenseOfficeLine24) = BooleanToString(lic.OptionAvailable(LicenseOption.OfficeLine24))

        ' Lizenz Oldtimer
        _systemData(_licenseOldtimer) = BooleanToString(lic.OptionAvailable(LicenseOption.Oldtimer))

        ' Flexible Datenanalyse
        _systemData(_licenseFlexibleDataAnalysis) = BooleanToString(lic.OptionAvailable(LicenseOption.FlexibleDataAnalysis))

        ' Lizenz Kommunikationspaket
        _systemData(_licenseCommunicationPackage) = BooleanToString(lic.OptionAvailable(LicenseOption.Kommunikationspaket))

        ' Lizenz Erweiterte Druckereinstellungen
        _systemData(_licenseAdvancedPrinterSettings) = BooleanToString(lic.OptionAvailable(LicenseOption.ErweiterteDruckerEinstellungen))
    End Sub

    ''' <summary>
    ''' isCurrentApplication is True only when token.Name is "Abf", and the Rewe counterpart
    ''' only when it is "Rewe". At most one of the two writes the Dubletten and
    ''' Rechnungseingangsprozess keys, so those keys describe the running application. For any
    ''' other name they stay unset.
    ''' </summary>
    Private Sub CollectLicenseDataWawi(lic As ILicense, isCurrentApplication As Boolean)
        ' A missing or invalid Abf license writes none of the Wawi keys, including the
        ' current-application keys.
        If lic Is Nothing OrElse Not lic.IsValid() Then
            Return
        End If

        ' wird als Unterscheidung verwendet, da sich die DUBLETTEN- und RECHNUNGSEINGANGSPROZESS-Lizenz
        ' nur auf WAWI und REWE-LIZENZEN beziehen
        If isCurrentApplication Then
            ' Lizenz Dubletten (aber bezogen auf das jeweilige Modul)
            _systemData(_licenseReweWawiDubletten) = BooleanToString(lic.OptionAvailable(LicenseOption.Dubletten))
            ' Lizenz Rechnungseingangsprozess (aber bezogen auf das jeweilige Modul)
            _systemData(_licenseReweWawiRechnungsEingangsProzess) = BooleanToString(lic.OptionAvailable(LicenseOption.RechnungsEingangsProzess))
        End If

        ' ============================================================
        ' WAWI
        ' ============================================================

        ' Lizenz Produktion
        _systemData(_licenseWawiProduktion) = BooleanToString(lic.OptionAvailable(LicenseOption.Produktion))

        ' Lizenz Absatzplanung
        _systemData(_licenseWawiAbsatzplanung) = BooleanToString(lic.OptionAvailable(LicenseOption.Absatzplanung))

        ' Lizenz Chargen
        _systemData(_licenseWawiChargen) = BooleanToString(lic.OptionAvailable(LicenseOption.Chargen))

        ' Lizenz EDI Export
        _systemData(_licenseWawiEdiExport) = BooleanToString(lic.OptionAvailable(LicenseOption.EdiExport))

        ' Lizenz EDI Import
        _systemData(_licenseWawiEdiImport) = BooleanToString(lic.OptionAvailable(LicenseOption.EdiImport))

        ' Lizenz Lieferantenwaren Überwachung
        _systemData(_licenseWawiLiefUeberwachung) = BooleanToString(lic.OptionAvailable(LicenseOption.LieferantenWarenUeberwachung))

        ' Lizenz Lagerhaltung
        _systemData(_licenseWawiLager) = BooleanToString(lic.OptionAvailable(LicenseOption.Warehousing))

        ' Lizenz Intrastat
        _systemData(_licenseWawiIntrastat) = BooleanToString(lic.OptionAvailable(LicenseOption.Intrastat))

        ' Lizenz Kommissionierung
        _systemData(_licenseWawiKommissionierung) = BooleanToString(lic.OptionAvailable(LicenseOption.Kommissionierung))

        ' Lizenz Produktkonfigurator
        _systemData(_licenseWawiProduktkonfigurator) = BooleanToString(lic.OptionAvailable(LicenseOption.ProdukonfiCollector, False, True))

        ' Lizenz Projekt
        _systemData(_licenseWawiProjekt) = BooleanToString(lic.OptionAvailable(LicenseOption.Projektaufträge))

        ' Lizenz Rahmenaufträge
        _systemData(_licenseWawiRahmenauftraege) = BooleanToString(lic.OptionAvailable(LicenseOption.Rahmenauftraege))

        ' Lizenz Unternehmensworkflow
        _systemData(_licenseWawiUnternehmensworkflow) = BooleanToString(lic.OptionAvailable(LicenseOption.Unternehmensworkflow))

        ' Lizenz Varianten
        _systemData(_licenseWawiVarianten) = BooleanToString(lic.OptionAvailable(LicenseOption.Varianten))

        ' Lizenz Vertragsverwaltung
        _systemData(_licenseWawiVertragsverwaltung) = BooleanToString(lic.OptionAvailable(LicenseOption.Vertragsverwaltung))
    End Sub

    Private Sub CollectLicenseDataWawi2(lic As ILicense)
        ' Abf2 is checked separately, so these three keys can be present while the Abf keys
        ' are not, and the other way round.
        If lic Is Nothing OrElse Not lic.IsValid() Then
            Return
        End If

        ' Lizenz nicht-skontierfähiger Artikel
        _systemData(_licenseWawiNichtSkontierfaehigeArtikel) = BooleanToString(lic.OptionAvailable(LicenseOption.NonGrantArticles))

        ' Lizenz Sammelrechnung EK
        _systemData(_licenseWawiSammelrechnungEK) = BooleanToString(lic.OptionAvailable(LicenseOption.CombinedProceeding))

        ' Lizenz ZUGFeRD
        ' Hinweis: ZUGFeRD ist ein deutsches Format für strukturierte Rechnungsdaten, welches als 
        ' Ergänzung zur bekannten PDF-Rechnung in der Praxis einsetzbar ist. Dabei werden die 
        ' Rechnungsdaten im XML-Format generiert und in die PDF-Daten eingebettet. Die Integration 
        ' erlaubt Unternehmen zusätzliche Einsparpotenzial entlang der Wertschöpfungskette.
        _systemData(_licenseWawiZugferd) = BooleanToString(lic.OptionAvailable(LicenseOption.Zugferd))
    End Sub

    Private Sub CollectLicenseDataPPS(lic As ILicense)
        ' A missing or invalid Produktion license writes none of the PPS keys.
        If lic Is Nothing OrElse Not lic.IsValid() Then
            Return
        End If

        ' Grundmodul BDE
        _systemData(_licensePpsBdeGrundmodul) = BooleanToString(lic.OptionAvailable(LicenseOption.BdeGrundmodul))

        ' Lizenz Fertigungsdisposition (bis Axis). 
        _systemData(_licensePpsDisposition) = BooleanToString(lic.OptionAvailable(LicenseOption.Disposition))

        ' Lizenz Flexibler Kalkulationsrechner 
        _systemData(_licensePpsFlexKalkulation) = BooleanToString(lic.OptionAvailable(LicenseOption.FlexKalkulation))

        ' Lizenz PPS - Fremdfertigung
        _systemData(_licensePpsFremdfertigung) = BooleanToString(lic.OptionAvailable(LicenseOption.Fremdfertigung))

        ' Lizenz PPS - GRP
        _systemData(_licensePpsGrp) = BooleanToString(lic.OptionAvailable(LicenseOption.GrundRechenprogramm))

        ' Lizenz Projektcockpit
        _systemData(_licensePpsProjektcockpit) = BooleanToString(lic.OptionAvailable(LicenseOption.Projektcockpit))

        ' Lizenz Projektfertigung PPS
        _systemData(_licensePpsProjektfertigung) = BooleanToString(lic.OptionAvailable(LicenseOption.Projektfertigung))
    End Sub

    ''' <summary>
    ''' The OP-Verwaltung flag is inverted. It reports "-1" when the OhneOPVerwaltung option is
    ''' absent. isCurrentApplication works as in CollectLicenseDataWawi.
    ''' </summary>
    Private Sub CollectLicenseDataRewe(lic As ILicense, isCurrentApplication As Boolean)
        ' A missing or invalid Rewe license writes none of the Rewe keys, including the
        ' current-application keys.
        If lic Is Nothing OrElse Not lic.IsValid() Then
            Return
        End If

        ' OP-Verwaltung
        _systemData(_licenseReweOPVerwaltung) = BooleanToString(Not lic.OptionAvailable(LicenseOption.OhneOPVerwaltung))

        ' wird als Unterscheidung verwendet, da sich die DUBLETTEN- und RECHNUNGSEINGANGSPROZESS-Lizenz
        ' nur auf WAWI und REWE-Lizenzen beziehen
        If isCurrentApplication Then
            ' Lizenz Dubletten (aber bezogen auf das jeweilige Modul)
            _systemData(_licenseReweWawiDubletten) = BooleanToString(lic.OptionAvailable(LicenseOption.Dubletten))
            ' Lizenz Rechnungseingangsprozess (aber bezogen auf das jeweilige Modul)
            _systemData(_licenseReweWawiRechnungsEingangsProzess) = BooleanToString(lic.OptionAvailable(LicenseOption.RechnungsEingangsProzess))
        End If

        ' Lizenz AnBu (Anlagenbuchhaltung)
        _systemData(_licenseReweAnbu) = BooleanToString(lic.OptionAvailable(LicenseOption.Anbu))

        ' Lizenz AZV
        _systemData(_licenseReweAzv) = BooleanToString(lic.OptionAvailable(LicenseOption.Azv))

        ' Lizenz Budget
        _systemData(_licenseReweKostenumlage) = BooleanToString(lic.OptionAvailable(LicenseOption.Budget))

        ' Lizenz ERBIS-Datenübernahme
        _systemData(_licenseReweGirostar) = BooleanToString(lic.OptionAvailable(LicenseOption.Erbis))

        ' Lizenz IAS/IFRS
        _systemData(_licenseReweIas) = BooleanToString(lic.OptionAvailable(LicenseOption.Ias))

        ' Lizenz Konzern-REWE
        _systemData(_licenseReweKonzernRewe) = BooleanToString(lic.OptionAvailable(LicenseOption.Konsolidierung))

        ' Lizenz Online-Banking
        _systemData(_licenseReweOnlineBanking) = BooleanToString(lic.OptionAvailable(LicenseOption.Electr_Banking))

        ' Lizenz Datev-Import
        _systemData(_licenseReweDatevImport) = BooleanToString(lic.OptionAvailable(LicenseOption.Datev))
    End Sub

    ''' <summary>
    ''' This is the only license helper that writes its key in every case. All ten client-count
    ''' keys are therefore present after each CollectLicenseData call.
    ''' </summary>
    Private Sub CollectLicenseClientCount(lic As ILicense, key As String)
        If lic IsNot Nothing AndAlso lic.IsValid() Then
            ' Clients is reported as a plain decimal string.
            _systemData(key) = lic.Clients.ToString()
        Else
            ' Wenn die Lizenz nicht vorhanden ist, wird hier "0" geliefert. Anders kann ein Wechsel ohne
            ' Neustart der Client-Anwendung bei permanenten Anwendungen nicht angezeigt werden.
            _systemData(key) = "0"
        End If
    End Sub

    ''' <summary>
    ''' "-1" for True matches the numeric value of True in Visual Basic (CInt(True) = -1). Every
    ''' license flag in the report uses this pair, so it must stay consistent.
    ''' </summary>
    Private Function BooleanToString(bool As Boolean) As String
        If bool Then
            Return "-1"
        Else
            Return "0"
        End If
    End Function
#End Region

    ''' <summary>
    ''' The system data object is created at most once, for the session that is open at that
    ''' moment. All collectors and CreateOrSetSystemData write into this one object.
    ''' </summary>
    Private Sub CreateSystemDataObject()
        If _session IsNot Nothing AndAlso _systemData Is Nothing Then
            _systemData = CType(_session.CreateMetricObject(SystemData.TypeGuid), SystemData)
        End If
    End Sub
End Class
