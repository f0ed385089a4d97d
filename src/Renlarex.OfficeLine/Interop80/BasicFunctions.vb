Imports System.Runtime.InteropServices
Imports Renlarex.Core
Imports Renlarex.Core.Logging
Imports Renlarex.Core.LowLevelExtensions
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.Helpers
Imports Renlarex.Settings.OfficeLine
Imports Renlarex.Shared.ControlCenter.Controller.Shared.RecentList
Namespace Interop80
''' <summary>
''' ProgId, Guid and the default interface form the COM identity that registered clients bind to.
''' Changing any of them breaks existing callers. ClassInterface None exposes only
''' _BasicFunctionsWrapper.
''' </summary>
<ProgId("OLSysIInterop80.BasicFunctionsWrapper")>
<ClassInterface(ClassInterfaceType.None)>
<ComDefaultInterface(GetType(OLSysIInterop80._BasicFunctionsWrapper))>
<Guid("2c673178-d2e1-4043-8f4e-dcdcfe077b6a")>
Public Class BasicFunctions
    Implements OLSysIInterop80.BasicFunctionsWrapper

    ''' <summary>
    ''' One logger shared by all instances, used by the cache and startup helpers below.
    ''' </summary>
    Private Shared ReadOnly Logger As ILogger = LogManager.GetLogger("OfficeLine", "Interop")

#Region "BasicFunctions-Module"

    ''' <summary>
    ''' Überprüfung auf DebugMode
    ''' </summary>
    Public Function gbDebug() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbDebug

        Return ConfigurationService.CommonSettings.IsDebugMode

    End Function

    ''' <summary>
    ''' Kaufmännisches Runden attenzion! - 4.123456789 should be 4.123456789, DO NOT Round to 4.12!
    ''' </summary>
    ''' <param name="c">The number to be rounded</param>
    ''' <param name="nDecimals">The number of significant fractional digits </param>
    Function gcRound(ByVal c As Decimal, ByVal nDecimals As Int16) As Decimal Implements OLSysIInterop80._BasicFunctionsWrapper.gcRound

        Return Tools.Mathematic.Round(c, nDecimals)

    End Function

    ''' <summary>
    ''' Runden auf X ( = cRound parameter)
    ''' </summary>
    Function gcRoundX(ByVal cVal As Decimal, ByVal cRound As Decimal) As Decimal Implements OLSysIInterop80._BasicFunctionsWrapper.gcRoundX

        Return Tools.Mathematic.RoundToUnit(cVal, cRound)

    End Function

    ''' <summary>
    ''' Kaufmännisches Runden attenzion! - 4.123456789 should be 4.123456789, DO NOT Round to 4.12!
    ''' </summary>
    ''' <param name="d">The number to be rounded</param>
    ''' <param name="nDecimals">The number of significant fractional digits </param>
    Function gdRound(ByVal d As Double, ByVal nDecimals As Int16) As Double Implements OLSysIInterop80._BasicFunctionsWrapper.gdRound

        Return Tools.Mathematic.Round(d, nDecimals)

    End Function

    ''' <summary>
    ''' Runden auf X ( = dRound parameter)
    ''' </summary>
    Function gdRoundX(ByVal dVal As Double, ByVal dRound As Double) As Double Implements OLSysIInterop80._BasicFunctionsWrapper.gdRoundX

        Return Tools.Mathematic.RoundToUnit(dVal, dRound)

    End Function

    ''' <summary>
    ''' Name des Admin Users
    ''' </summary>
    ''' <returns>Der Name des Admin Users</returns>
    Function gsAdminUser() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAdminUser

        Return "Sage"

    End Function

    ''' <summary>
    ''' Anwendung Finanzbuchhaltung Debitoren/Kreditoren
    ''' </summary>
    ''' <returns>Name der Anwendung</returns>
    Function gsAppIDAbf() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDAbf

        Return ApplicationToken.Abf.Name

    End Function

    ''' <summary>
    ''' Anwendung BDE
    ''' </summary>
    Function gsAppIDBDE() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDBDE

        Return ApplicationToken.BDE.Name

    End Function

    ''' <summary>
    ''' Anwendung BI
    ''' </summary>
    Function gsAppIDOLBI() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDOLBI

        Return ApplicationToken.BI.Name

    End Function

    ''' <summary>
    ''' Anwendung BI 2.0
    ''' </summary>
    Function gsAppIDOLBI20() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDOLBI20

        Return ApplicationToken.BI20.Name

    End Function

    ''' <summary>
    ''' Anwendung BI 2.5
    ''' </summary>
    Function gsAppIDOLBI25() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDOLBI25

        Return ApplicationToken.BI25.Name

    End Function

    ''' <summary>
    ''' Anwendung Dokumentation
    ''' </summary>
    Function gsAppIDDMS() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDDMS

        Return ApplicationToken.DMS.Name

    End Function

    ''' <summary>
    ''' Anwendung Rückstellungswesen
    ''' </summary>
    Function gsAppIDRewe() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDRewe

        Return ApplicationToken.Rewe.Name

    End Function

    ''' <summary>
    ''' Subanwendung Produktion
    ''' </summary>
    Function gsSubAppIDProduktion() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsSubAppIDProduktion

        Return ApplicationToken.Produktion.Name

    End Function

    ''' <summary>
    ''' Anwendung Produktkonfigurator
    ''' </summary>
    Function gsSubAppIDProduktkonfigurator() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsSubAppIDProduktkonfigurator

        Return ApplicationToken.Produktkonfigurator.Name

    End Function

    ''' <summary>
    ''' Anwendung System
    ''' </summary>
    Function gsSubAppIDSystem() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsSubAppIDSystem

        Return ApplicationToken.System.Name

    End Function

    ''' <summary>
    ''' Anwendung Externe Dokumentenverwaltung
    ''' </summary>
    Function gsAppIDDMSExtern() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDDMSExtern

        Return ApplicationToken.DMSExtern.Name

    End Function

    ''' <summary>
    ''' Anwendung Integrationsmanager
    ''' </summary>
    Function gsAppIDIntegration() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDIntegration

        Return ApplicationToken.Integration.Name

    End Function

    ''' <summary>
    ''' Anwendung Workflow Manager
    ''' </summary>
    Function gsAppIDWorkflow() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAppIDWorkflow

        Return ApplicationToken.Workflow.Name

    End Function

    ''' <summary>
    ''' Anwendung Entschlüsseln
    ''' </summary>
    Function gsDecrypt(ByVal sArg As String, ByVal sKey As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsDecrypt

        ' Both strings pass through HandleString before they reach Crypto.Decrypt.
        Tools.COMInteropHelper.HandleString(sArg)
        Tools.COMInteropHelper.HandleString(sKey)

        Return Renlarex.Core.Tools.Crypto.Decrypt(sArg, sKey)

    End Function

    ''' <summary>
    ''' Anwendung Verschlüsseln
    ''' </summary>
    Function gsEncrypt(ByVal sArg As String, ByVal sKey As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsEncrypt

        ' Both strings pass through HandleString before they reach Crypto.Encrypt.
        Tools.COMInteropHelper.HandleString(sArg)
        Tools.COMInteropHelper.HandleString(sKey)

        Return Renlarex.Core.Tools.Crypto.Encrypt(sArg, sKey)

    End Function

    Function gsEUR() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsEUR

        Return "EUR"

    End Function

    ''' <summary>
    ''' Gibt die Versionsbezeichnung der Office Line Produktfamilie zurück.
    ''' </summary>
    ''' <returns>Versionsbezeichnung (80)</returns>
    Function gsLibraryVersion() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsLibraryVersion

        Return "80"

    End Function

    ''' <summary>
    ''' Gibt die in den lizenzrechtlichen Bestimmungen geforderte Produktbezeichnung zurück.
    ''' </summary>
    ''' <returns>Marketingname</returns>
    Function gsMarketingName() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsMarketingName

        Return Licensing.OfficeLine.LicenseService.LicenseInfo.GetMarketingName()

    End Function

    ''' <summary>
    ''' Calculate Items by a given statement
    ''' Examples
    ''' ""                 == No Parsing Errors, Result:=String.Empty
    ''' "abc"              + No Parsing Errors, Result = abc
    ''' "2+3"              == No Parsing Errors, Result = 5
    ''' "2+3kdö"           + Parsing Error, Position of error= 3 (= ADO coherent)
    ''' "myfunc(1)+myfunc" + Parsing Error, Position of error= 8 (= ADO coherent)
    ''' "5/0"              + Parsing Erorr, Position of error= 0 (= ADO coherent)
    ''' </summary>
    ''' <param name="sExpression">Parameters for parsing</param>
    ''' <param name="cResult">Result on success</param>
    ''' <returns>0 on success; else Parsing error. Charactor position</returns>
    Function glCalculate(ByVal sExpression As String, ByRef cResult As Decimal,
                         Optional ByVal bSuppressNullDivision As Boolean = False) As Integer Implements OLSysIInterop80._BasicFunctionsWrapper.glCalculate

        Try
            ' On any error cResult keeps whatever value the caller passed in.
            cResult = Tools.Calculator.Calculate(sExpression, bSuppressNullDivision)
            Return 0 ' No parsing errors
        Catch ex As Tools.CalculatorParseException
            ' Zero is reserved for success, so the zero-based position is shifted by one. Example:
            ' an error at position 2 returns 3. Only these four calculator exceptions are mapped;
            ' any other exception reaches the COM caller.
            Return ex.WrongCharacterPosition + 1
        Catch ex As Tools.CalculatorDivideByZeroException
            Return ex.WrongCharacterPosition + 1
        Catch ex As Tools.CalculatorFunctionNameException
            Return ex.WrongCharacterPosition + 1
        Catch ex As Tools.CalculatorFunctionCalculationException
            Return ex.WrongCharacterPosition + 1
        End Try

    End Function

    ''' <summary>
    ''' Vergleicht zwei Wrapper objekte auf basis ihres realobjektes auf equals
    ''' </summary>
    ''' <param name="oWrapper1">Wrapper der die equals funktion auf dem Realobjekt aufruft</param>
    ''' <param name="oWrapper2">Wrapper dessen Realobjekt als paramter bei equals verwendet wird</param>
    Function gbSameRealObject(ByVal oWrapper1 As Object, ByVal oWrapper2 As Object) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbSameRealObject

        ' Either argument being Nothing gives False, never an exception.
        If oWrapper1 Is Nothing Or oWrapper2 Is Nothing Then
            Return False
        End If

        Dim other As Object
        Dim self As Object

        Try
            ' A wrapper that does not implement IRealObject fails the cast, and the method returns
            ' False.
            self = CType(oWrapper1, [Shared].IRealObject).GetRealObject
        Catch

            Return False
        End Try


        Try
            other = CType(oWrapper2, [Shared].IRealObject).GetRealObject
        Catch

            Return False
        End Try

        ' Equality is decided by Equals of oWrapper1's real object, so the argument order matters
        ' if that Equals is not symmetric.
        Return self.Equals(other)

    End Function

    ''' <summary>
    ''' Konvertiert einen HTML String in einen RTF String
    ''' </summary>
    ''' <param name="sText">HTML String der konvertiert werden soll.</param>
    ''' <returns>RTF String</returns>
    Function gsHtml2Rtf(ByVal sText As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsHtml2Rtf

        Return Tools.ConversionHelper.HtmlToRtf(sText)

    End Function

    ''' <summary>
    ''' Konvertiert einen HTML String in einen Plain Text String
    ''' </summary>
    ''' <param name="sText">HTML String der konvertiert werden soll.</param>
    ''' <returns>Plain Text String</returns>
    ''' <remarks>Keine Defaultzeile bei rtf</remarks>
    Public Function gsHtml2PlainText(ByVal sText As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsHtml2PlainText
        ' Only this HTML conversion passes its input through HandleString; gsHtml2Rtf passes sText
        ' on directly.
        Tools.COMInteropHelper.HandleString(sText)
        Return Tools.ConversionHelper.HtmlToPlainText(sText)

    End Function

    ''' <summary>
    ''' Gibt an ob sich das System im managed service modus befindet
    ''' </summary>
    ''' <returns>true wenn managed service; sonst false</returns>
    Public Function gbIsManagedService() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbIsManagedService
        Return ConfigurationService.CommonSettings.IsManagedService
    End Function

    ''' <summary>
    ''' Gibt an ob OL als SOOE gestartet wird
    ''' </summary>
    ''' <returns>True oder false</returns>
    Public Function gbIsSOOE() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbIsSOOE
        Return ConfigurationService.CommonSettings.IsSOOE
    End Function

    ''' <summary>
    ''' Gibt an ob die Testmode aktiviert ist
    ''' </summary>
    ''' <returns>true wenn testode aktivert; sonst false</returns>
    Public Property gbIsTestModeActivated() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbIsTestModeActivated
        Get
            Return ConfigurationService.CommonSettings.IsTestModeActivated
        End Get
        Set(ByVal value As Boolean)
            ' The setter writes straight into the shared common settings, so the change is seen by
            ' every user of ConfigurationService in the process.
            ConfigurationService.CommonSettings.IsTestModeActivated = value
        End Set
    End Property

    ''' <summary>
    ''' Returns true if the test mode question is already answered or if the questionbox should be shown.
    ''' </summary>
    ''' <value>true if the answer; else false</value>
    ''' <returns>true if the answer; else false</returns>
    Public ReadOnly Property gbIsTestModeQuestionAnswered() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbIsTestModeQuestionAnswered
        Get
            Return ConfigurationService.CommonSettings.IsTestModeQuestionAnswered
        End Get
    End Property

    ''' <summary>
    ''' Gibt an ob die Aktivierungszeitraumverzögerung abgeschaltet ist
    ''' </summary>
    ''' <returns>true wenn verzögerung abgeschaltet ist; sonst false</returns>
    Public Property gbIsActivationDelayed() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbIsActivationDelayed
        Get
            Return ConfigurationService.CommonSettings.IsActivationDelayed
        End Get
        Set(ByVal value As Boolean)
            ConfigurationService.CommonSettings.IsActivationDelayed = value
        End Set
    End Property

    ''' <summary>
    ''' returns true wenn Testmodus trotz Installierten Druckertreibern simuliert werden soll, ansonsten false
    ''' </summary>
    Public ReadOnly Property gbUseTestModeForPrinting() As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbUseTestModeForPrinting
        Get
            Return ConfigurationService.CommonSettings.UseTestModeForPrinting
        End Get
    End Property

    ''' <summary>
    ''' Prüft ob die eingegebene E-Mail-Adresse im richtigen Format vorliegt.
    ''' </summary>
    ''' <param name="sAddress">eingegebene E-Mail-Adresse</param>
    ''' <returns>true wenn die E-Mail-Adresse gültig ist; false wenn nicht</returns>
    Public Function gbCheckEmailAddress(ByVal sAddress As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbCheckEmailAddress
        Return OfficeLine.Shared.SmtpClient.CheckEmailAddress(sAddress)
    End Function

    ''' <summary>
    ''' Versendet eine Nachricht.
    ''' </summary>
    ''' <param name="sServer">Adresse des Mail/Kurierdienstes</param>
    ''' <param name="sSmtpUserName">Benutzername für die Anmeldung auf dem SMTP Server</param>
    ''' <param name="sSmtpPassword">Password für die Anmeldung auf dem SMTP Server</param>
    ''' <param name="sAbsender">E-Mail-Adresse des Absenders</param>
    ''' <param name="sEmpfaenger">Empfänger der E-Mail. Bei mehreren Empfängern sind diese durch Semikolon zu trennen</param>
    ''' <param name="sCc">CC Empfänger. Bei mehreren Empfängern sind diese durch Semikolon zu trennen</param>
    ''' <param name="sBCc">BCC Empfänger. Bei mehreren Empfängern sind diese durch Semikolon zu trennen</param>
    ''' <param name="sSubject">Betreff der E-Mail</param>
    ''' <param name="sBody">Nachrichtenrumpf</param>
    ''' <param name="lPort">Portnummer, auf welchem der Mail/Kurierdienst arbeitet</param>
    ''' <param name="bUseSmtpOverTls">Gibt an ob SmtpOverTLS für die sichere Übertragung verwendet werden soll</param>
    ''' <param name="bUseAuthentication">Authentication benötigt false oder true</param>
    ''' <param name="bSkipCertValidation">Gibt an ob die Zertifikate des Mail/Kurierdienstes validiert werden sollen</param>
    ''' <param name="bIsBodyHTML">Nachrichtenrumpf in HTML</param>
    ''' <param name="colAttachments">Liste der Absolut angegebene Attachments</param>
    ''' <param name="oSecUser">Benutzer der Smtp Credentials besitzt. Werden diese mitgegeben, so wird der sSmtpUserName und sSmtpPassword Parameter ignoriert!</param>
    ''' <returns>
    ''' true wenn Nachricht erfolgreich versendet wenn nicht Exception
    ''' </returns>
    ''' <remarks>
    ''' Mehrere Attachments können durch Anzeigen der Office Line SmtpClient Klasse erledigt werden
    ''' </remarks>
    Public Function gbSendMail(ByVal sServer As String,
                               ByVal sSmtpUserName As String,
                               ByVal sSmtpPassword As String,
                               ByVal sAbsender As String,
                               ByVal sEmpfaenger As String,
                               ByVal sCc As String,
                               ByVal sBCc As String,
                               ByVal sSubject As String,
                               ByVal sBody As String,
                               ByVal lPort As Short,
                               ByVal bUseSmtpOverTls As Boolean,
                               ByVal bUseAuthentication As Boolean,
                               ByVal bSkipCertValidation As Boolean,
                               ByVal bIsBodyHTML As Boolean,
                               Optional ByVal colAttachments As OLSysIInterop80.StringList = Nothing,
                               Optional ByVal oSecUser As OLSysIInterop80.SecUser = Nothing) _
                               As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbSendMail

        ' Every string parameter passes through HandleString before it is used.
        Tools.COMInteropHelper.HandleString(sServer)
        Tools.COMInteropHelper.HandleString(sSmtpUserName)
        Tools.COMInteropHelper.HandleString(sSmtpPassword)
        Tools.COMInteropHelper.HandleString(sAbsender)
        Tools.COMInteropHelper.HandleString(sEmpfaenger)
        Tools.COMInteropHelper.HandleString(sCc)
        Tools.COMInteropHelper.HandleString(sBCc)
        Tools.COMInteropHelper.HandleString(sSubject)
        Tools.COMInteropHelper.HandleString(sBody)

        Try
            Dim oCredential As Tools.SecureCredential
            Dim oRealSecUser As Security.SecUser

            ' Credentials from oSecUser win over sSmtpUserName and sSmtpPassword only when it is
            ' the SecUser wrapper class. Any other object, or Nothing, falls back to the name and
            ' password.
            If TypeOf oSecUser Is SecUser Then
                oRealSecUser = CType(oSecUser, SecUser).GetRealObject
                oCredential = oRealSecUser.GetSmtpCredentials()
            Else
                oCredential = New Tools.SecureCredential(New Tools.NamePasswordCredential(sSmtpUserName, sSmtpPassword))
            End If

            ' The Using block disposes the client even when Send throws.
            Using client = New [Shared].SmtpClient(sServer,
                                                 lPort,
                                                 bUseSmtpOverTls,
                                                 bUseAuthentication,
                                                 oCredential,
                                                 bSkipCertValidation)

                If colAttachments Is Nothing Then
                    client.Send(sAbsender, sEmpfaenger, sCc, sBCc, sSubject, sBody, bIsBodyHTML, Nothing)
                Else
                    'Unwrap string list to avoid performance break on each iteration
                    Dim listWrapper As VBStringList = colAttachments
                    client.Send(sAbsender, sEmpfaenger, sCc, sBCc, sSubject, sBody, bIsBodyHTML, listWrapper.GetRealObject)
                End If
            End Using
        Catch ex As Exception
            ' Every failure, including credential lookup, leaves as OfficeLineException carrying
            ' only the original message. The inner exception and its type are not passed on.
            Throw New [Shared].OfficeLineException(ex.Message)
        End Try

        ' True is only returned when no exception occurred. Failure is never reported as False.
        Return True
    End Function

    ''' <summary>
    ''' Gibt den vollständigen Pfad der Datei zuück
    ''' </summary>
    ''' <param name="sFileName">Dateiname</param>
    ''' <returns>Vollständiger Pfad der Datei</returns>
    Public Function gsGetFullPath(ByVal sFileName As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsGetFullPath
        Try
            ' Relative names are resolved against the process's current directory.
            Return System.IO.Path.GetFullPath(sFileName)
        Catch ex As Exception
            ' ex.ToString puts the exception type and stack trace into the message text, not just
            ' the message.
            Throw New [Shared].OfficeLineException(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Eindeutiger Identifizierungsstring
    ''' </summary>
    Public Property sWorkerID() As String Implements OLSysIInterop80._BasicFunctionsWrapper.sWorkerID
        Get
            Return [Shared].Settings.EnviromentSettings.Current.WorkerId
        End Get
        Set(ByVal value As String)
            ' The value passes through HandleString before it is stored as the worker ID.
            Tools.COMInteropHelper.HandleString(value)
            [Shared].Settings.EnviromentSettings.Current.WorkerId = value
        End Set
    End Property

    ''' <summary>
    ''' Liefert die Version der Dll Dateien
    ''' </summary>
    ''' <returns>String mit der Version (Majorversion.Minorversion.Build)</returns>
    Public Function gsGetBuildInfoVersion() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsGetBuildInfoVersion
        Dim oBuildInfo As Tools.VersionInfo = ConfigurationService.CommonSettings.VersionInfo
        ' No version info gives an empty string rather than an exception.
        If oBuildInfo Is Nothing Then Return String.Empty
        ' The third part is Revision, and the date is day.month.four-digit year. Example: 8, 0,
        ' 123 gives "8.0.123 (dd.MM.yyyy)".
        Return String.Format("{0}.{1}.{2} ({3})",
                             oBuildInfo.MajorVersion,
                             oBuildInfo.MinorVersion,
                             oBuildInfo.Revision,
                             oBuildInfo.CreateTime.ToString("dd.MM.yyyy"))
    End Function

    ''' <summary>
    ''' Gibt den RegistryPath in abhängigkeit des Benutzers zurück.
    ''' </summary>
    ''' <returns>Der RegistryPath.</returns>
    Public Function gsGetRemoteRegistryPath() As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsGetRemoteRegistryPath
        ' The cast throws InvalidCastException if RemoteRegistry is not a RemoteRegistryAccess.
        Return CType(ConfigurationService.ConfigurationAccess.RemoteRegistry, Core.Settings.RemoteRegistryAccess).RemoteRegistryProvider.SubKey
    End Function

    ''' <summary>
    ''' Prüft ob das übergebene Password gültig ist.
    ''' </summary>
    ''' <returns>True: Wenn das Passwort gültig ist. False: Wenn das Password ungültig ist.</returns>
    Public Function gbCheckPasswordPolicy(ByVal sPassword As String, ByRef sMessages As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbCheckPasswordPolicy
        Tools.COMInteropHelper.HandleString(sPassword)
        ' Only the password is passed through HandleString. sMessages goes to the policy by
        ' reference as the caller supplied it.
        Return [Shared].PasswordPolicy.Current.CheckPassword(sPassword, sMessages)
    End Function

#End Region

#Region "Überprüfung der Ust ID"

    ''' <summary>
    ''' Prüfung einer Umsatzsteuer-Identifikationsnummer mit dem EU-Mehrwertsteuer-Informationsaustauschsystem. 
    ''' Die ID wird ausschließlich auf logische Stimmigkeit geprüft (Keine Firma / Adresse)
    ''' </summary>
    ''' <param name="sEigeneUStId">Eine Umsatzsteuer-Identifikationsnummer als Zeichenfolge</param>
    ''' <param name="sAngefragteUStId">Eine Umsatzsteuer-Identifikationsnummer als Zeichenfolge</param>
    ''' <returns>Ergebnis der USTId Prüfung</returns>
    Public Function gsEinfacheUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsEinfacheUStIdPruefung
        Return [Shared].UStIdPruefungen.EinfacheUstIDPruefung(sEigeneUStId, sAngefragteUStId)
    End Function

    ''' <summary>
    ''' Prüfung einer Umsatzsteuer-Identifikationsnummer mit dem EU-Mehrwertsteuer-Informationsaustauschsystem (VIES).
    ''' Die Prüfung erfolgt zusätzlich zur logischen Prüfung (ob die USt.Id be VIES eindeutig identifizierbar ist)
    ''' auf Vergleichsbasis der in der EU Datenbank hinterlegten Firmendaten.
    ''' </summary>
    ''' <param name="sEigeneUStId">Eine Umsatzsteuer-Identifikationsnummer als Zeichenfolge</param>
    ''' <param name="sAngefragteUStId">Eine Umsatzsteuer-Identifikationsnummer als Zeichenfolge</param>
    ''' <param name="sFirmenName">Firmenname bzw. Empfänger</param>
    ''' <param name="sOrt">Firmenort bzw. Empfängerort</param>
    ''' <param name="sPlz">Postleitzahl des Ortes</param>
    ''' <param name="sStrasse">Straße des Firmensitzes oder des Empfängers</param>
    ''' <param name="sDruck">Druckoption der Anfrage</param>
    ''' <returns>Ergebnis der qualifizierten USTId Prüfung</returns>
    Public Function gsQualifizierteUStIdPruefung(ByVal sEigeneUStId As String,
                                                 ByVal sAngefragteUStId As String,
                                                 ByVal sFirmenName As String,
                                                 ByVal sOrt As String,
                                                 ByVal sPlz As String,
                                                 ByVal sStrasse As String,
                                                 ByVal sDruck As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsQualifizierteUStIdPruefung
        Return [Shared].UStIdPruefungen.QualifizierteUstIDPruefung(sEigeneUStId,
                                                                 sAngefragteUStId,
                                                                 sFirmenName,
                                                                 sOrt,
                                                                 sPlz,
                                                                 sStrasse,
                                                                 sDruck)
    End Function

    ''' <summary>
    ''' Prüfung der Formate einer Umsatzsteuer-Identifikationsnummer.
    ''' Das Format muss bereits einer bekannten Umsatztsteuerid des angefragten Landes entsprechen.
    ''' </summary>
    ''' <param name="sUStId">Eine Umsatzsteuer-Identifikationsnummer als Zeichenfolge</param>
    ''' <param name="nCountry">Eine ISO Id einen Landes</param>
    ''' <returns>True wenn das Format korrekt, sonst False</returns>
    Public Function gbPruefeUStIdFormat(ByVal sUStId As String, ByVal nCountry As Integer) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbPruefeUStIdFormat
        Tools.COMInteropHelper.HandleString(sUStId)
        ' CType to the enum does not validate, so any integer reaches PruefeUStIdFormat, including
        ' values with no CountryId member.
        Return [Shared].UStIdPruefungen.PruefeUStIdFormat(sUStId, CType(nCountry, [Shared].CountryId))
    End Function

#End Region

#Region "Registry Zugriff"

    Public Function gbSetInfrastructurePassword(ByVal sOld As String, ByVal sNew As String, ByRef sErrorText As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbSetInfrastructurePassword

        Tools.COMInteropHelper.HandleString(sOld)
        Tools.COMInteropHelper.HandleString(sNew)

        ' The cast throws InvalidCastException if the configuration access is not
        ' ConfigurationAccess. sErrorText is passed through unchanged for the callee to fill.
        Return CType(ConfigurationService.ConfigurationAccess, ConfigurationAccess).RemoteRegistryService.SetInfrastructurePassword(sOld, sNew, sErrorText)

    End Function

#End Region

#Region "API-Funktionen SEOS viaCrypt"

    Public Function gbSEOSStartProgram(ByVal sURL As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbSEOSStartProgram

        Tools.COMInteropHelper.HandleString(sURL)

        Return OfficeLine.Shared.SEOSHelpers.SEOSStartProgram(sURL)
    End Function

    Public Function gbSEOSShowFile(ByVal sFileName As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbSEOSShowFile

        Tools.COMInteropHelper.HandleString(sFileName)
        Return OfficeLine.Shared.SEOSHelpers.SEOSShowFile(sFileName)
    End Function

#End Region

    Public Function gbUStIdPruefungATLogin(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sPin As String, ByRef sSessionId As String, ByRef sReturnErrorText As String) As Boolean Implements OLSysIInterop80._BasicFunctionsWrapper.gbUStIdPruefungATLogin

        Dim bReturn As Boolean = False
        Dim oUstPAT As OfficeLine.Shared.UStIdPruefungenAT


        oUstPAT = New OfficeLine.Shared.UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
        bReturn = oUstPAT.LoginAT(sPin, sReturnErrorText)

        ' The session ID is copied out whatever LoginAT returned. Callers must check the Boolean
        ' result before using it.
        sSessionId = oUstPAT.SessionId

        Return bReturn

    End Function

    Public Sub gUStIdPruefungATLogout(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String) Implements OLSysIInterop80._BasicFunctionsWrapper.gUStIdPruefungATLogout

        Dim bReturn As Boolean = False
        Dim oUstPAT As OfficeLine.Shared.UStIdPruefungenAT


        ' Each call builds a new instance, so the session ID from the login is the only state
        ' shared between login, check and logout.
        oUstPAT = New OfficeLine.Shared.UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
        oUstPAT.SessionId = sSessionId
        oUstPAT.LogoutAT()

    End Sub

    Public Sub gUStIdPruefungATCheckUID(ByVal sTeilnehmerId As String,
                                        ByVal sBenutzerId As String,
                                        ByVal sSessionId As String,
                                        ByVal sEigeneUStId As String,
                                        ByVal sAngefragteUStId As String,
                                        ByVal bWithAdresse As Boolean,
                                        ByRef lReturnCode As Integer,
                                        ByRef sReturnText As String,
                                        ByRef sName As String,
                                        ByRef sAdresse1 As String,
                                        ByRef sAdresse2 As String,
                                        ByRef sAdresse3 As String,
                                        ByRef sAdresse4 As String,
                                        ByRef sAdresse5 As String,
                                        ByRef sAdresse6 As String) Implements OLSysIInterop80._BasicFunctionsWrapper.gUStIdPruefungATCheckUID

        Dim bReturn As Boolean = False
        Dim oUstPAT As OfficeLine.Shared.UStIdPruefungenAT


        oUstPAT = New OfficeLine.Shared.UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
        oUstPAT.SessionId = sSessionId

        ' The out values are cleared before the check writes into them.
        lReturnCode = 0
        sReturnText = ""

        ' Without bWithAdresse, sName and sAdresse1 to sAdresse6 are not touched and come back
        ' exactly as the caller passed them.
        If bWithAdresse = False Then

            oUstPAT.CheckUidAT(sEigeneUStId, sAngefragteUStId, lReturnCode, sReturnText)

        Else

            oUstPAT.CheckUidAT(sEigeneUStId, sAngefragteUStId, lReturnCode, sReturnText, sName, sAdresse1, sAdresse2, sAdresse3, sAdresse4, sAdresse5, sAdresse6)

        End If

    End Sub

    ''' <summary>
    ''' Kombiniert zwei Rtf Strings
    ''' </summary>
    ''' <param name="source">Source Rtf String</param>
    ''' <param name="toAppend">Plain Text, welcher anzuhängen ist</param>
    ''' <returns>
    ''' Kombinierter Rtf String
    ''' </returns>
    Public Function gsAddPlainTextToRtf(source As String, toAppend As String) As String Implements OLSysIInterop80._BasicFunctionsWrapper.gsAddPlainTextToRtf
        Tools.COMInteropHelper.HandleString(source)
        Tools.COMInteropHelper.HandleString(toAppend)

        ' A null or empty source just returns toAppend as a new RTF document, with no "\fs16"
        ' added.
        If String.IsNullOrEmpty(source) Then
            Return Tools.ConversionHelper.PlainTextToRtf(toAppend)
        End If

        Dim indexOfLastBracket As Integer = source.LastIndexOf("}")

        ' A "}" at index 0 or no "}" at all (-1) means source is not treated as RTF. It is first
        ' converted as plain text, and the text is then appended inside that document.
        If indexOfLastBracket > 0 Then
            ' Keeps everything before the last closing brace, then adds "\fs16", the masked text
            ' and a new closing brace. Example: "{\rtf1 abc}" has its last brace at index 10, so
            ' the result is "{\rtf1 abc" & "\fs16" & masked text & "}".
            Return source.Substring(0, indexOfLastBracket) & "\fs16" & Tools.ConversionHelper.MaskForRtf(toAppend) & "}"
        Else
            source = Tools.ConversionHelper.PlainTextToRtf(source)
            ' This relies on the converted text containing a closing brace. Without one,
            ' LastIndexOf returns -1 and Substring throws.
            indexOfLastBracket = source.LastIndexOf("}")
            Return source.Substring(0, indexOfLastBracket) & "\fs16" & Tools.ConversionHelper.MaskForRtf(toAppend) & "}"
        End If
    End Function

#Region "Universal"

    Private Sub gClearInMemoryPresenterCache()
        Try
            ' A failure is logged and swallowed, so code 1 never raises an error to the COM
            ' caller.
            ControlCenter.Host.Helper.PresenterCache.Current.Clear()
        Catch ex As Exception
            Logger.WithFuncCtx("gClearInMemoryPresenterCache").LogWarning("Failed to reset in memory presenter cache: {0}", ex)
        End Try
    End Sub

    Private Sub gClearPresenterPropertyCache()
        Try
            ' A failure is logged and swallowed, so code 4 never raises an error to the COM
            ' caller.
            ControlCenter.Host.Helper.PresenterPropertyCache.Current.Clear()
        Catch ex As Exception
            Logger.WithFuncCtx("gClearPresenterPropertyCache").LogWarning("Failed to reset in memory presenter cache: {0}", ex)
        End Try
    End Sub

    Private Sub gApplicationStarting()
        Try
            'If the application is started - reset profile
            ProfileOptimizationHelper.StartProfile("OfficeLineStartUp", True)

            'We need to search for other soultions - this results in pop up when the messagebox closes
            Trace.UseGlobalLock = False

        Catch ex As Exception
            Logger.WithFuncCtx("gApplicationStarting").LogError(ex)
            ' Unlike the cache resets, which only log a warning, a startup failure is logged and
            ' rethrown to the caller.
            Throw
        End Try
    End Sub

    Private Sub gDeleteResentLists()
        Try
            ' A failure is logged and swallowed, so code 3 never raises an error to the COM
            ' caller.
            RecentListManager.Instance.ResetRecentListsCache()
        Catch ex As Exception
            LogManager.GetLogger("OfficeLine", "Interop").LogWarning("Failed to recent lists: {0}", ex)
        End Try
    End Sub

    Public Function vntUniversal80(ByVal nFunction As Integer,
                                   ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._BasicFunctionsWrapper.vntUniversal80
        ' These codes are the COM contract for legacy callers, so renumbering or reusing one
        ' breaks them. vntParams is ignored by every code, and the result is always Nothing.
        Select Case nFunction
            Case 1 'gClearInMemoryPresenterCache
                gClearInMemoryPresenterCache()
            Case 2 'gApplicationStarting
                gApplicationStarting()
            Case 3 'gDeleteResentLists
                gDeleteResentLists()
            Case 4 'gClearPresenterPropertyCache
                gClearPresenterPropertyCache()
            Case Else
                ' Error 5 is the VB "Invalid procedure call or argument" error, raised for any
                ' code other than 1 to 4.
                Err.Raise(5, "OLSysIInterop80.BasicFunctionsWrapper(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
