' Exposes licence data to COM clients as the OLSysIInterop80.License object by wrapping an
' ILicense from the licensing layer. A client either calls Create with an application name, which
' asks the LicenseInfo taken at construction for that application's licence, or gets an instance
' built around an existing ILicense through the Friend constructor. Most properties then read
' straight from that wrapped licence, so they need one of those two paths first. bValidEx and
' lOptionsEx instead query LicenseInfo by application name on each call. Failures from Create are
' reported into the caller's ErrorCollection.
Option Explicit On
Option Strict On

Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared

Imports Renlarex.OfficeLine.Interop80.TypeConversions
Imports Renlarex.Core.Tools.COMInteropHelper

Imports Renlarex.Licensing.OfficeLine
Imports Renlarex.Settings.OfficeLine

Namespace Interop80

''' <summary>
''' ClassInterfaceType.None stops COM from generating a class interface, so COM clients see only
''' _License as the default interface and create the object through the ProgId shown.
''' </summary>
<System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop80._License)), _
   System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), _
   System.Runtime.InteropServices.GuidAttribute("5e580b14-904d-4b12-bb9b-92f9fedc38cc"), _
   System.Runtime.InteropServices.ProgId("OLSysIInterop80.License")> _
Public Class License
    Implements OLSysIInterop80.License

    ''' <summary>
    ''' Stays Nothing after the public constructor until Create runs, and every member that reads it
    ''' depends on that order.
    ''' </summary>
    Private _realLicense As ILicense
    Private _licenseInfo As Renlarex.Licensing.OfficeLine.LicenseInfo

    Public Sub New()
        ' Takes the licence service's LicenseInfo once; Create, bValidEx, lOptionsEx and
        ' lCustomerStatus use this reference, while bAppClients and bSubAppClients read the
        ' service again on each call.
        _licenseInfo = Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo
    End Sub

    ''' <summary>
    ''' Konstruktor zur Konvertierung
    ''' </summary>
    Friend Sub New(ByVal realLicense As ILicense)
        _realLicense = realLicense
        _licenseInfo = Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo
    End Sub

#Region "konvertierung"
    ''' <summary>
    ''' Hidden from COM, so only .NET code that converts between wrapper and real objects reaches
    ''' the wrapped licence; it is Nothing before Create when the public constructor was used.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Licensing.OfficeLine.ILicense
        Get
            Return _realLicense
        End Get
    End Property


#End Region

    Public Sub Create(ByVal oErrors As OLSysIInterop80.ErrorCollection, ByVal sAppName As String) Implements OLSysIInterop80.License.Create
        HandleString(sAppName)

        Dim currentErrors As ApplicationStateInfo
        ' DirectCast requires the caller's collection to be this namespace's ErrorCollection
        ' wrapper, and any other implementation of the COM interface throws InvalidCastException.
        ' Nothing is allowed and only skips the error report.
        currentErrors = If(oErrors Is Nothing, Nothing, DirectCast(oErrors, ErrorCollection).GetRealObject)

        ' The licence is stored even when it failed, so bError and the failure details stay
        ' readable afterwards.
        _realLicense = _licenseInfo.GetLicense(ApplicationToken.FromName(sAppName))

        ' A failed licence with no error collection is not reported here, so the caller has to
        ' check bError.
        If _realLicense.Failed AndAlso (currentErrors IsNot Nothing) Then
            Dim st As String = _realLicense.ReasonForFailure
            currentErrors.AppendError(ApplicationStateCodes.LicenseError, st)
        End If

    End Sub

    Public Function bAppClients(ByVal sApp As String) As Boolean Implements OLSysIInterop80.License.bAppClients
        HandleString(sApp)
        ' The two client queries differ only in the last flag: False here for an application, True
        ' in bSubAppClients for a sub-application.
        Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.ApplicationRequiresClients(ApplicationToken.FromName(sApp), False)
    End Function
    Public ReadOnly Property bError() As Boolean Implements OLSysIInterop80.License.bError
        Get
            Return _realLicense.Failed
        End Get
    End Property
    Public ReadOnly Property lCustomerStatus() As OLSysIInterop80.enStatus Implements OLSysIInterop80.License.lCustomerStatus
        Get
            ' The numeric status is cast to the COM enum, so both enums must share their
            ' numbering.
            Return CType(_licenseInfo.CustomerInfo.CustomerStatus, OLSysIInterop80.enStatus)
        End Get
    End Property

    Public Function bSubAppClients(ByVal sSubApp As String) As Boolean Implements OLSysIInterop80.License.bSubAppClients
        HandleString(sSubApp)
        Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.ApplicationRequiresClients(ApplicationToken.FromName(sSubApp), True)
    End Function

    Public Function bValid(Optional ByVal lOption As Integer = 0, Optional ByVal nCountry As Short = 0) As Boolean Implements OLSysIInterop80.License.bValid
        ' The third argument comes from the sign of lOption: lOption = -1 passes True, while the
        ' default 0 or any positive option passes False. The fourth argument is always False.
        Return _realLicense.Validate(lOption, nCountry, lOption < 0, False)
    End Function

    Public Function bValidEx(ByVal sApp As String, Optional ByVal lOption As Integer = 0, Optional ByVal nCountry As Short = 0) As Boolean Implements OLSysIInterop80.License.bValidEx
        HandleString(sApp)

        ' Uses the same sign rule for lOption as bValid, but checks the named application through
        ' LicenseInfo instead of the licence obtained by Create.
        Return _licenseInfo.Validate(ApplicationToken.FromName(sApp), lOption, nCountry, lOption < 0, False)
    End Function

    ''' <summary>
    ''' Reads the application ids for the name of the wrapped licence's application token, so Create
    ''' must have run first. bAllUsers is passed through unchanged.
    ''' </summary>
    Public Function colApps(Optional bAllUsers As Boolean = True, Optional bNegativeList As Boolean = False) As System.Array Implements OLSysIInterop80.License.colApps
        'bNegativelist wurde schon vor da_net stillgelegt, bei olCash herausgenommen: jetzt auch hie wird Identifier named arg nicht erkannt.
        Return LicenseConfiguration.LicenseSettings.AvailableApplicationIds(_realLicense.ApplicationToken.Name, bAllUsers)
    End Function

    Public ReadOnly Property dtExpiryDate() As Date Implements OLSysIInterop80.License.dtExpiryDate
        Get
            Return _realLicense.ExpiryDate
        End Get
    End Property

    Public ReadOnly Property lMandators() As Integer Implements OLSysIInterop80.License.lMandators
        Get
            Return _realLicense.Mandators
        End Get
    End Property

    Public ReadOnly Property lOptions() As Integer Implements OLSysIInterop80.License.lOptions
        Get
            Return _realLicense.Options
        End Get
    End Property
    Public ReadOnly Property lOptionsEx(ByVal sApp As String) As Integer Implements OLSysIInterop80.License.lOptionsEx
        Get
            HandleString(sApp)
            Return _licenseInfo.GetOptions(ApplicationToken.FromName(sApp))
        End Get
    End Property


    Public ReadOnly Property lStatus() As Integer Implements OLSysIInterop80.License.lStatus
        Get
            Return CInt(_realLicense.Status)
        End Get
    End Property
    Public ReadOnly Property nClients() As Short Implements OLSysIInterop80.License.nClients
        Get
            ' CShort throws OverflowException when the client count lies outside the Short range,
            ' for example 40000. The same holds for nCountry.
            Return CShort(_realLicense.Clients)
        End Get
    End Property
    Public ReadOnly Property nCountry() As Short Implements OLSysIInterop80.License.nCountry
        Get
            Return CShort(_realLicense.Country)
        End Get
    End Property
    Public Function sInfo() As String Implements OLSysIInterop80.License.sInfo
        Return _realLicense.Info
    End Function
    Public ReadOnly Property sSerialNb() As String Implements OLSysIInterop80.License.sSerialNb
        Get
            Return _realLicense.FullSerialNumber
        End Get
    End Property
    Public ReadOnly Property sValue1() As String Implements OLSysIInterop80.License.sValue1
        Get
            Return _realLicense.Value1
        End Get
    End Property
    Public ReadOnly Property sValue2() As String Implements OLSysIInterop80.License.sValue2
        Get
            Return _realLicense.Value2
        End Get
    End Property

    Public Function sUserLanguage(ByVal sAppId As String, ByVal sAppDevice As String) As String Implements OLSysIInterop80.License.sUserLanguage
        HandleString(sAppId)
        HandleString(sAppDevice)


        Dim bValid As Boolean ' wird nicht weiter behandelt
        ' The application token is built from sAppId, while sAppDevice is passed on as given.
        Return ConfigurationService.GetValidatedUserLanguage(ApplicationToken.FromName(sAppId), sAppDevice, bValid)
    End Function
    <System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.License.vntUniversal80

        Dim mobjErr As Integer = lFunction

        ' Every lFunction value ends here: Err.Raise raises error 5 with the function number in
        ' the message, so the method never returns normally.
        Err.Raise(5, "OLSysIInterop80.License" & "(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

    End Function

End Class

End Namespace
