Option Explicit On
Option Strict On

Imports Renlarex.OfficeLine.Shared

Imports Renlarex.OfficeLine.Interop80.TypeConversions
Imports Renlarex.Core.Tools.COMInteropHelper
Namespace Interop80

''' <summary>
''' COM wrapper that draws on two sources. Status, customer number and name come from the customer
''' information captured by Create. The text, XML, replace, merge, activation and licensing checks
''' go straight to the shared licence service, so they do not need Create.
''' </summary>
<System.Runtime.InteropServices.ProgIdAttribute("OLSysIInterop80.LicenseInfo"), _
    System.Runtime.InteropServices.GuidAttribute("9e30ae5c-0100-4223-917a-d9b6b669d053"), _
    System.Runtime.InteropServices.ComDefaultInterfaceAttribute(GetType(OLSysIInterop80._LicenseInfo)), _
    System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class LicenseInfo
    Implements OLSysIInterop80.LicenseInfo


    ''' <summary>
    ''' Set only by Create. The status and customer members read it without a check, so Create must
    ''' be called first.
    ''' </summary>
    Private _licenseInfo As Renlarex.Core.Licensing.LicenseCustomerInfo


#Region "Service Interface"
    ''' <summary>
    ''' Neither oErrors nor oRegistry is read here. Calling Create again reassigns the field with
    ''' whatever the service returns at that moment.
    ''' </summary>
    Public Sub Create(ByVal oErrors As OLSysIInterop80.ErrorCollection, ByVal oRegistry As Object) Implements OLSysIInterop80.LicenseInfo.Create
        ' Takes the customer information from the shared licence service.
        _licenseInfo = Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.CustomerInfo
    End Sub

    Public ReadOnly Property lStatus() As OLSysIInterop80.enStatus Implements OLSysIInterop80.LicenseInfo.lStatus
        Get
            ' The status is cast straight to enStatus without checking that it is a defined
            ' member, so an undefined value passes through as its raw number.
            Return CType(_licenseInfo.CustomerStatus, OLSysIInterop80.enStatus)
        End Get
    End Property
    Public ReadOnly Property sKdNr() As String Implements OLSysIInterop80.LicenseInfo.sKdNr
        Get
            ' Returned as the captured object holds it, with no conversion or check for Nothing.
            Return _licenseInfo.CustomerId
        End Get
    End Property
    Public ReadOnly Property sName() As String Implements OLSysIInterop80.LicenseInfo.sName
        Get
            Return _licenseInfo.CustomerName
        End Get
    End Property

#End Region

#Region "Konvertierung"

    ''' <summary>
    ''' Hidden from COM, so only .NET code in this bridge reaches the captured customer information.
    ''' It is Nothing until Create has run.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.Licensing.LicenseCustomerInfo
        Get
            Return _licenseInfo
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Read from the licence service on every call, not from the information captured by Create.
    ''' </summary>
    Public ReadOnly Property sLicenseText() As String Implements OLSysIInterop80.LicenseInfo.sLicenseText
        Get
            Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.GetLicenseDescription()
        End Get
    End Property

    Public ReadOnly Property sLicenseXML() As String Implements OLSysIInterop80.LicenseInfo.sLicenseXML
        Get
            ' Like sLicenseText, this is fetched from the service on every read rather than
            ' cached.
            Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.GetLicenseXml()
        End Get

    End Property

    ''' <summary>
    ''' Acts only on the shared service and does not reassign this instance's captured customer
    ''' field.
    ''' </summary>
    Public Sub ReplaceCurrentLicense(ByVal sLicensePath As String) Implements OLSysIInterop80.LicenseInfo.ReplaceCurrentLicense
        HandleString(sLicensePath)
        Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.ReplaceCurrentLicense(sLicensePath)
    End Sub

    ''' <summary>
    ''' Hands the argument unchanged to the service's replacement without check, whereas
    ''' ReplaceCurrentLicense passes its argument to the checked replacement.
    ''' </summary>
    Public Sub ReplaceCurrentLicenseWithoutCheck(ByVal sLicense As String) Implements OLSysIInterop80.LicenseInfo.ReplaceCurrentLicenseWithoutCheck
        HandleString(sLicense)
        Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.ReplaceCurrentLicenseWithoutCheck(sLicense)
    End Sub


    Public Sub AddToCurrentLicense(ByVal sLicensePath As String) Implements OLSysIInterop80.LicenseInfo.AddToCurrentLicense
        HandleString(sLicensePath)
        ' Merges into the current licence instead of replacing it.
        Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.MergeWithCurrentLicense(sLicensePath)
    End Sub


    ''' <summary>
    ''' Returns the service's result for the given archive id unchanged.
    ''' </summary>
    Public Function ActivateDmsDocTypes(ByVal sArchiveId As String) As Boolean Implements OLSysIInterop80.LicenseInfo.ActivateDmsDocTypes
        HandleString(sArchiveId)
        Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseAdapter.ActivateDmsDocTypes(sArchiveId)
    End Function

    ''' <summary>
    ''' Asks the shared licence service, so this does not depend on Create.
    ''' </summary>
    Public Function IsApplicationLicensed(ByVal sAppName As String) As Boolean Implements OLSysIInterop80.LicenseInfo.IsApplicationLicensed
        HandleString(sAppName)
        Return Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.IsApplicationLicensed(ApplicationToken.FromName(sAppName))
    End Function

    ''' <summary>
    ''' Raises error 5 for every function number. The attributes keep this method as its own stack
    ''' frame.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.LicenseInfo.vntUniversal80

        Dim mobjErr As Integer = nFunction

        ' Err.Raise throws, so this function never returns a value. The message carries the
        ' number, so for example nFunction 7 gives a message ending in "Funktion 7!".
        Err.Raise(5, "OLSysIInterop80.LicenseInfo" & "(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString & "!")

    End Function

End Class

End Namespace
