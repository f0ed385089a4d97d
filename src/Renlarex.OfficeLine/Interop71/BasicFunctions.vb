' Implements the COM-visible BasicFunctionsWrapper for interop version 71 by overriding its
' members with thin delegations to managed services: flags come from the shared CommonSettings,
' rounding comes from Mathematic, and crypto, conversion, mail, UStId checks and password policy
' come from their helper classes. Many string arguments from COM callers pass through
' COMInteropHelper.HandleString before they are used. Failures either propagate as
' OfficeLineException or come back as return codes and ByRef outputs. The UStIdPruefungenAT calls
' keep no state in this class, so the session ID from login has to be passed back into the check
' and logout calls. vntUniversal71 offers several of these functions by number over a Variant
' array.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports System.Runtime.InteropServices

Namespace Interop71
    ''' <summary>
    ''' ClassInterfaceType.None means COM clients get no generated class interface and see only the
    ''' default interface _BasicFunctionsWrapper, registered under the ProgId and Guid given here.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop71._BasicFunctionsWrapper)), ProgId("OLSysIInterop71.BasicFunctionsWrapper"), Guid("14d9a1ca-fd93-4a4e-8909-818fe754a939")>
    Public Class BasicFunctions
        Inherits OLSysIInterop71.BasicFunctionsWrapper

        ''' <summary>
        ''' A public parameterless constructor is required for COM activation through the ProgId.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Gibt das aktuelle DebugMode-Flag zurück.
        ''' </summary>
        Public Overrides Function gbDebug() As Boolean
            Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsDebugMode
        End Function

        ''' <summary>
        ''' The Round variants pass a count of decimal places, and the X variants pass a rounding
        ''' unit to Mathematic.RoundToUnit. The Decimal and Double overloads stay separate, so
        ''' neither value is converted to the other type.
        ''' </summary>
        Public Overrides Function gcRound(ByVal c As Decimal, ByVal nDecimals As Short) As Decimal
            Return Renlarex.Core.Tools.Mathematic.Round(c, nDecimals)
        End Function

        Public Overrides Function gcRoundX(ByVal cVal As Decimal, ByVal cRound As Decimal) As Decimal
            Return Renlarex.Core.Tools.Mathematic.RoundToUnit(cVal, cRound)
        End Function

        Public Overrides Function gdRound(ByVal d As Double, ByVal nDecimals As Short) As Double
            Return Renlarex.Core.Tools.Mathematic.Round(d, nDecimals)
        End Function

        Public Overrides Function gdRoundX(ByVal dVal As Double, ByVal dRound As Double) As Double
            Return Renlarex.Core.Tools.Mathematic.RoundToUnit(dVal, dRound)
        End Function

        ''' <summary>
        ''' Returns a fixed literal rather than reading any user store.
        ''' </summary>
        Public Overrides Function gsAdminUser() As String
            Return "SysAdmin"
        End Function

        ''' <summary>
        ''' Each gsAppID and gsSubAppID member returns only the Name of the matching
        ''' [Shared].ApplicationToken, so COM callers and managed code share one source for these
        ''' identifiers.
        ''' </summary>
        Public Overrides Function gsAppIDAbf() As String
            Return [Shared].ApplicationToken.Abf.Name
        End Function

        Public Overrides Function gsAppIDBDE() As String
            Return [Shared].ApplicationToken.BDE.Name
        End Function

        Public Overrides Function gsAppIDOLBI() As String
            Return [Shared].ApplicationToken.BI.Name
        End Function

        Public Overrides Function gsAppIDOLBI20() As String
            Return [Shared].ApplicationToken.BI20.Name
        End Function

        Public Overrides Function gsAppIDOLBI25() As String
            Return [Shared].ApplicationToken.BI25.Name
        End Function

        Public Overrides Function gsAppIDDMS() As String
            Return [Shared].ApplicationToken.DMS.Name
        End Function

        Public Overrides Function gsAppIDRewe() As String
            Return [Shared].ApplicationToken.Rewe.Name
        End Function

        Public Overrides Function gsSubAppIDProduktion() As String
            Return [Shared].ApplicationToken.Produktion.Name
        End Function

        Public Overrides Function gsSubAppIDProduktkonfigurator() As String
            Return [Shared].ApplicationToken.Produktkonfigurator.Name
        End Function

        Public Overrides Function gsSubAppIDSystem() As String
            Return [Shared].ApplicationToken.System.Name
        End Function

        Public Overrides Function gsAppIDDMSExtern() As String
            Return [Shared].ApplicationToken.DMSExtern.Name
        End Function

        Public Overrides Function gsAppIDIntegration() As String
            Return [Shared].ApplicationToken.Integration.Name
        End Function

        Public Overrides Function gsAppIDWorkflow() As String
            Return [Shared].ApplicationToken.Workflow.Name
        End Function

        ''' <summary>
        ''' Both the text and the key are prepared before Crypto.Decrypt is called; gsEncrypt below
        ''' follows the same order.
        ''' </summary>
        Public Overrides Function gsDecrypt(ByVal sArg As String, ByVal sKey As String) As String
            COMInteropHelper.HandleString(sArg)
            COMInteropHelper.HandleString(sKey)
            Return Crypto.Decrypt(sArg, sKey)
        End Function

        Public Overrides Function gsEncrypt(ByVal sArg As String, ByVal sKey As String) As String
            COMInteropHelper.HandleString(sArg)
            COMInteropHelper.HandleString(sKey)
            Return Crypto.Encrypt(sArg, sKey)
        End Function

        Public Overrides Function gsEUR() As String
            Return "EUR"
        End Function

        Public Overrides Function gsLibraryVersion() As String
            ' The literal matches the Interop71 namespace and the OLSysIInterop71 interface this
            ' class implements.
            Return "71"
        End Function

        Public Overrides Function gsMarketingName() As String
            Return Licensing.OfficeLine.LicenseService.LicenseInfo.GetMarketingName
        End Function

        ''' <summary>
        ''' Returns 0 on success and stores the value in cResult. On one of the four calculator
        ''' exceptions it returns the exception's WrongCharacterPosition plus one, so a position of
        ''' 4 is reported as 5. In that case cResult keeps the caller's value, because the exception
        ''' is thrown before the assignment. Any other exception type propagates to the caller.
        ''' </summary>
        Public Overrides Function glCalculate(ByVal sExpression As String, ByRef cResult As Decimal, Optional ByVal bSuppressNullDivision As Boolean = False) As Integer
            Try
                cResult = Calculator.Calculate(sExpression, bSuppressNullDivision)
                Return 0
            Catch ex As CalculatorParseException
                Return ex.WrongCharacterPosition + 1
            Catch ex As CalculatorDivideByZeroException
                Return ex.WrongCharacterPosition + 1
            Catch ex As CalculatorFunctionNameException
                Return ex.WrongCharacterPosition + 1
            Catch ex As CalculatorFunctionCalculationException
                Return ex.WrongCharacterPosition + 1
            End Try
        End Function

        ''' <summary>
        ''' Compares the managed objects behind two COM wrappers rather than the wrappers
        ''' themselves. If either argument is Nothing, the If is skipped and the function returns
        ''' the default value False. If either wrapper does not implement IRealObject, the cast
        ''' fails and the function returns False.
        ''' </summary>
        Public Overrides Function gbSameRealObject(ByVal oWrapper1 As Object, ByVal oWrapper2 As Object) As Boolean
            If Not oWrapper1 Is Nothing And Not oWrapper2 Is Nothing Then
                Dim obj1 As Object
                Try
                    obj1 = DirectCast(oWrapper1, [Shared].IRealObject).GetRealObject
                Catch
                    Return False
                End Try
                Dim obj2 As Object
                Try
                    obj2 = DirectCast(oWrapper2, [Shared].IRealObject).GetRealObject
                Catch
                    Return False
                End Try
                ' Equals of the first real object decides, so two distinct wrappers around the
                ' same managed instance compare as True.
                Return obj1.Equals(obj2)
            End If
        End Function

        Public Overrides Function gsHtml2Rtf(ByVal sText As String) As String
            Return ConversionHelper.HtmlToRtf(sText)
        End Function

        Public Overrides Function gsHtml2PlainText(ByVal sText As String) As String
            COMInteropHelper.HandleString(sText)
            Return ConversionHelper.HtmlToPlainText(sText)
        End Function

        Public Overrides Function gbIsManagedService() As Boolean
            Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsManagedService
        End Function

        Public Overrides Function gbIsSOOE() As Boolean
            Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsSOOE
        End Function

        ''' <summary>
        ''' The setter writes straight into the shared CommonSettings, so every later reader of
        ''' IsTestModeActivated sees the new value.
        ''' </summary>
        Public Overrides Property gbIsTestModeActivated() As Boolean
            Get
                Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsTestModeActivated
            End Get
            Set(value As Boolean)
                Settings.OfficeLine.ConfigurationService.CommonSettings.IsTestModeActivated = value
            End Set
        End Property

        Public Overrides ReadOnly Property gbIsTestModeQuestionAnswered() As Boolean
            Get
                Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsTestModeQuestionAnswered
            End Get
        End Property

        Public Overrides Property gbIsActivationDelayed() As Boolean
            Get
                Return Settings.OfficeLine.ConfigurationService.CommonSettings.IsActivationDelayed
            End Get
            Set(value As Boolean)
                Settings.OfficeLine.ConfigurationService.CommonSettings.IsActivationDelayed = value
            End Set
        End Property

        Public Overrides ReadOnly Property gbUseTestModeForPrinting() As Boolean
            Get
                Return Settings.OfficeLine.ConfigurationService.CommonSettings.UseTestModeForPrinting
            End Get
        End Property

        Public Overrides Function gbCheckEmailAddress(ByVal sAddress As String) As Boolean
            Return [Shared].SmtpClient.CheckEmailAddress(sAddress)
        End Function

        ''' <summary>
        ''' Returns True only when sending completes. Any failure, including a failed cast of
        ''' colAttachments to VBStringList, is rethrown as OfficeLineException, and the original
        ''' exception type is lost.
        ''' </summary>
        Public Overrides Function gbSendMail(ByVal sServer As String, ByVal sSmtpUserName As String, ByVal sSmtpPassword As String, ByVal sAbsender As String, ByVal sEmpfaenger As String, ByVal sCc As String, ByVal sBCc As String, ByVal sSubject As String, ByVal sBody As String, ByVal lPort As Short, ByVal bUseSmtpOverTls As Boolean, ByVal bUseAuthentication As Boolean, ByVal bSkipCertValidation As Boolean, ByVal bIsBodyHTML As Boolean, Optional ByVal colAttachments As OLSysIInterop71.StringList = Nothing, Optional oSecUser As OLSysIInterop71.SecUser = Nothing) As Boolean
            COMInteropHelper.HandleString(sServer)
            COMInteropHelper.HandleString(sSmtpUserName)
            COMInteropHelper.HandleString(sSmtpPassword)
            COMInteropHelper.HandleString(sAbsender)
            COMInteropHelper.HandleString(sEmpfaenger)
            COMInteropHelper.HandleString(sCc)
            COMInteropHelper.HandleString(sBCc)
            COMInteropHelper.HandleString(sSubject)
            COMInteropHelper.HandleString(sBody)
            Try
                Dim Credential As SecureCredential
                Dim oRealSecUser As Security.SecUser
                ' When a SecUser is supplied, its stored SMTP credentials are used and
                ' sSmtpUserName and sSmtpPassword are ignored. Otherwise a credential is built
                ' from those two strings.
                If TypeOf oSecUser Is SecUser Then
                    oRealSecUser = DirectCast(oSecUser, SecUser).GetRealObject
                    Credential = oRealSecUser.GetSmtpCredentials()
                Else
                    Credential = New SecureCredential(New NamePasswordCredential(sSmtpUserName, sSmtpPassword))
                End If
                ' The Using block disposes the client even when Send throws, before the Catch
                ' rewraps the error.
                Using oSmtpClient As New [Shared].SmtpClient(sServer, lPort, bUseSmtpOverTls, bUseAuthentication, Credential, bSkipCertValidation)
                    If colAttachments Is Nothing Then
                        oSmtpClient.Send(sAbsender, sEmpfaenger, sCc, sBCc, sSubject, sBody, bIsBodyHTML)
                    Else
                        oSmtpClient.Send(sAbsender, sEmpfaenger, sCc, sBCc, sSubject, sBody, bIsBodyHTML, CType(colAttachments, VBStringList).GetRealObject)
                    End If
                End Using
            Catch ex As Exception
                ' Only ex.Message is carried over, unlike gsGetFullPath, which keeps the full
                ' ex.ToString().
                Throw New [Shared].OfficeLineException(ex.Message)
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Path.GetFullPath errors, such as an invalid or empty path, reach the COM caller as
        ''' OfficeLineException with the full exception text, including the stack trace.
        ''' </summary>
        Public Overrides Function gsGetFullPath(ByVal sFileName As String) As String
            Try
                Return System.IO.Path.GetFullPath(sFileName)
            Catch ex As Exception
                Throw New [Shared].OfficeLineException(ex.ToString())
            End Try
        End Function

        ''' <summary>
        ''' The worker ID is kept in EnviromentSettings.Current, not in this instance, so all
        ''' wrappers share it.
        ''' </summary>
        Public Overrides Property sWorkerID() As String
            Get
                Return [Shared].Settings.EnviromentSettings.Current.WorkerId
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                [Shared].Settings.EnviromentSettings.Current.WorkerId = value
            End Set
        End Property

        Public Overrides Function gsGetBuildInfoVersion() As String
            ' Produces text such as "7.1.3 (dd.MM.yyyy)" from the major, minor and revision
            ' numbers and the build time. It returns an empty string when no VersionInfo is
            ' configured.
            Dim oVInfo As Core.Tools.VersionInfo = Settings.OfficeLine.ConfigurationService.CommonSettings.VersionInfo
            If oVInfo Is Nothing Then Return String.Empty
            Return String.Format("{0}.{1}.{2} ({3})", oVInfo.MajorVersion, oVInfo.MinorVersion, oVInfo.Revision, oVInfo.CreateTime.ToString("dd.MM.yyyy"))
        End Function

        Public Overrides Function gsGetRemoteRegistryPath() As String
            ' This requires the configured RemoteRegistry to be a RemoteRegistryAccess; any other
            ' implementation makes DirectCast throw InvalidCastException.
            Return DirectCast(Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RemoteRegistry, Renlarex.Core.Settings.RemoteRegistryAccess).RemoteRegistryProvider.SubKey
        End Function

        ''' <summary>
        ''' sMessages is filled by PasswordPolicy.CheckPassword, so the caller receives the policy's
        ''' messages together with the Boolean result.
        ''' </summary>
        Public Overrides Function gbCheckPasswordPolicy(ByVal sPassword As String, ByRef sMessages As String) As Boolean
            COMInteropHelper.HandleString(sPassword)
            Return [Shared].PasswordPolicy.Current.CheckPassword(sPassword, sMessages)
        End Function

        Public Overrides Function gsEinfacheUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String) As String
            Return UStIdPruefungen.EinfacheUstIDPruefung(sEigeneUStId, sAngefragteUStId)
        End Function

        Public Overrides Function gsQualifizierteUStIdPruefung(ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal sFirmenName As String, ByVal sOrt As String, ByVal sPlz As String, ByVal sStrasse As String, ByVal sDruck As String) As String
            Return UStIdPruefungen.QualifizierteUstIDPruefung(sEigeneUStId, sAngefragteUStId, sFirmenName, sOrt, sPlz, sStrasse, sDruck)
        End Function

        Public Overrides Function gbPruefeUStIdFormat(ByVal sUStId As String, ByVal nCountry As Integer) As Boolean
            COMInteropHelper.HandleString(sUStId)
            Return UStIdPruefungen.PruefeUStIdFormat(sUStId, nCountry)
        End Function

        Public Overrides Function gbSetInfrastructurePassword(ByVal sOld As String, ByVal sNew As String, ByRef sErrorText As String) As Boolean
            COMInteropHelper.HandleString(sOld)
            COMInteropHelper.HandleString(sNew)
            ' This requires ConfigurationAccess to be the concrete
            ' Renlarex.Settings.OfficeLine.ConfigurationAccess. sErrorText is passed through ByRef
            ' for the service to fill.
            Return DirectCast(Settings.OfficeLine.ConfigurationService.ConfigurationAccess, Renlarex.Settings.OfficeLine.ConfigurationAccess).RemoteRegistryService.SetInfrastructurePassword(sOld, sNew, sErrorText)
        End Function

        Public Overrides Function gbSEOSStartProgram(ByVal sURL As String) As Boolean
            COMInteropHelper.HandleString(sURL)
            Return SEOSHelpers.SEOSStartProgram(sURL)
        End Function

        Public Overrides Function gbSEOSShowFile(ByVal sFileName As String) As Boolean
            COMInteropHelper.HandleString(sFileName)
            Return SEOSHelpers.SEOSShowFile(sFileName)
        End Function

        ''' <summary>
        ''' Creates a throwaway UStIdPruefungenAT and returns its SessionId through sSessionId. The
        ''' caller must keep that ID for the check and logout calls, which build fresh instances.
        ''' </summary>
        Public Overrides Function gbUStIdPruefungATLogin(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sPin As String, ByRef sSessionId As String, ByRef sReturnErrorText As String) As Boolean
            Dim bResult As Boolean = False
            Dim oUStIDPruefung_AT As UStIdPruefungenAT = New UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
            bResult = oUStIDPruefung_AT.LoginAT(sPin, sReturnErrorText)
            sSessionId = oUStIDPruefung_AT.SessionId
            Return bResult
        End Function

        Public Overrides Sub gUStIdPruefungATLogout(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String)
            Dim bResult As Boolean = False
            Dim oUStIDPruefung_AT As UStIdPruefungenAT = New UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
            ' The session is restored only from the ID string, so logout works in any later call
            ' that has the same participant and user IDs.
            oUStIDPruefung_AT.SessionId = sSessionId
            oUStIDPruefung_AT.LogoutAT()
        End Sub

        Public Overrides Sub gUStIdPruefungATCheckUID(ByVal sTeilnehmerId As String, ByVal sBenutzerId As String, ByVal sSessionId As String, ByVal sEigeneUStId As String, ByVal sAngefragteUStId As String, ByVal bWithAdresse As Boolean, ByRef lReturnCode As Integer, ByRef sReturnText As String, ByRef sName As String, ByRef sAdresse1 As String, ByRef sAdresse2 As String, ByRef sAdresse3 As String, ByRef sAdresse4 As String, ByRef sAdresse5 As String, ByRef sAdresse6 As String)
            Dim bResult As Boolean = False
            Dim oUStIDPruefung_AT As UStIdPruefungenAT = New UStIdPruefungenAT(sTeilnehmerId, sBenutzerId)
            oUStIDPruefung_AT.SessionId = sSessionId
            ' lReturnCode and sReturnText are reset before the check, so values the caller left in
            ' them do not leak into the result.
            lReturnCode = 0
            sReturnText = ""
            ' Without bWithAdresse, sName and sAdresse1 to sAdresse6 are not passed on and keep
            ' whatever the caller supplied.
            If bWithAdresse = False Then
                oUStIDPruefung_AT.CheckUidAT(sEigeneUStId, sAngefragteUStId, lReturnCode, sReturnText)
            Else
                oUStIDPruefung_AT.CheckUidAT(sEigeneUStId, sAngefragteUStId, lReturnCode, sReturnText, sName, sAdresse1, sAdresse2, sAdresse3, sAdresse4, sAdresse5, sAdresse6)
            End If
        End Sub

        ''' <summary>
        ''' Dispatches by function number and reads inputs from fixed positions in vntParams. ByRef
        ''' results are written back into the same array, so the caller has to size it for the
        ''' highest index used, for example 15 elements for function 14.
        ''' </summary>
        Public Overrides Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
            Select Case nFunction
                Case 9  'gsEinfacheUStIdPruefung
                    Return gsEinfacheUStIdPruefung(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToString(vntParams.GetValue(1)))
                Case 10 'gsQualifizierteUStIdPruefung
                    Return gsQualifizierteUStIdPruefung(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToString(vntParams.GetValue(1)), ConversionHelper.ToString(vntParams.GetValue(2)), ConversionHelper.ToString(vntParams.GetValue(3)), ConversionHelper.ToString(vntParams.GetValue(4)), ConversionHelper.ToString(vntParams.GetValue(5)), ConversionHelper.ToString(vntParams.GetValue(6)))
                Case 11 'gbPruefeUStIdFormat
                    Return gbPruefeUStIdFormat(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToInt32(vntParams.GetValue(1)))
                Case 12 'gbUStIdPruefungATLogin
                    Dim sSessionId As String = ""
                    Dim sReturnErrorText As String = ""
                    Dim bReturn As Boolean
                    bReturn = gbUStIdPruefungATLogin(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToString(vntParams.GetValue(1)), ConversionHelper.ToString(vntParams.GetValue(2)), sSessionId, sReturnErrorText)
                    ' Indexes 3 and 4 receive the session ID and error text, so the array needs at
                    ' least five elements.
                    vntParams.SetValue(sSessionId, 3)
                    vntParams.SetValue(sReturnErrorText, 4)
                    Return bReturn
                Case 13 'gUStIdPruefungATLogout
                    gUStIdPruefungATLogout(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToString(vntParams.GetValue(1)), ConversionHelper.ToString(vntParams.GetValue(2)))
                    Return Nothing
                Case 14 'gUStIdPruefungATCheckUID
                    Dim lReturnCode As Integer
                    Dim sReturnText As String = "", sName As String = "", sAdresse1 As String = "", sAdresse2 As String = "", sAdresse3 As String = "", sAdresse4 As String = "", sAdresse5 As String = "", sAdresse6 As String = ""
                    gUStIdPruefungATCheckUID(ConversionHelper.ToString(vntParams.GetValue(0)), ConversionHelper.ToString(vntParams.GetValue(1)), ConversionHelper.ToString(vntParams.GetValue(2)), ConversionHelper.ToString(vntParams.GetValue(3)), ConversionHelper.ToString(vntParams.GetValue(4)), ConversionHelper.ToBoolean(vntParams.GetValue(5)), lReturnCode, sReturnText, sName, sAdresse1, sAdresse2, sAdresse3, sAdresse4, sAdresse5, sAdresse6)
                    ' Outputs occupy indexes 6 to 14 in the order of the ByRef parameters of
                    ' gUStIdPruefungATCheckUID.
                    vntParams.SetValue(lReturnCode, 6)
                    vntParams.SetValue(sReturnText, 7)
                    vntParams.SetValue(sName, 8)
                    vntParams.SetValue(sAdresse1, 9)
                    vntParams.SetValue(sAdresse2, 10)
                    vntParams.SetValue(sAdresse3, 11)
                    vntParams.SetValue(sAdresse4, 12)
                    vntParams.SetValue(sAdresse5, 13)
                    vntParams.SetValue(sAdresse6, 14)
                    Return Nothing
                ' Appends sPostfix to sText as RTF. \fs16 sets the font size to 16 half-points,
                ' which is 8 pt, for the appended part.
                Case 15 'gsPlainTextToRtf
                    Dim sText As String = ConversionHelper.ToString(vntParams.GetValue(0))
                    Dim sPostfix As String = ConversionHelper.ToString(vntParams.GetValue(1))
                    ' Assumes an existing RTF text ends with its closing brace, which is cut off
                    ' so new content can go inside the same group. For "{\rtf1 Hello}", lPos is
                    ' 12, and the result is "{\rtf1 Hello\fs16" plus the masked postfix plus "}".
                    Dim lPos As Integer = sText.LastIndexOf("}")

                    ' With no previous text, only the postfix is converted to RTF.
                    If String.IsNullOrEmpty(sText) Then
                        Return ConversionHelper.PlainTextToRtf(sPostfix, Nothing, 16)
                    ElseIf lPos > 0 Then
                        ' Schliessende geschwungene Klammer des eventuell schon vorhandenen
                        ' Rich-Text-Steuercodes bewusst entfernen.
                        Return sText.Substring(0, lPos) & "\fs16" & ConversionHelper.MaskForRtf(sPostfix) & "}"
                    Else
                        ' Bisheriger Text ist noch kein Rich-Text
                        sText = ConversionHelper.PlainTextToRtf(sText, Nothing, 16)
                        ' The freshly converted text is treated the same way: its last brace is
                        ' cut off and the postfix is inserted before a new closing brace.
                        lPos = sText.LastIndexOf("}")
                        Return sText.Substring(0, lPos) & "\fs16" & ConversionHelper.MaskForRtf(sPostfix) & "}"
                    End If

                Case 16 'gsHtml2PlainText
                    Return gsHtml2PlainText(ConversionHelper.ToString(vntParams.GetValue(0)))

                Case Else
                    ' Err.Raise throws, so an unsupported number never returns a value; error 5 is
                    ' the VB invalid-argument code.
                    Err.Raise(5, "OLSysIInterop71.BasicFunctionsWrapper(vntUniversal)", "Nicht unterstützte Funktion " + nFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
