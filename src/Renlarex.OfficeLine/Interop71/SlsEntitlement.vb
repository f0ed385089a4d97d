Imports OLSysISLS71
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices

Namespace Interop71

''' <summary>
''' COM view of the current license entitlement. Most members read SlsEntitlement.Current on every
''' access, so nothing is cached here. The remaining members return fixed values.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<Guid("23df1f17-692f-4627-8418-d325673c1b9b")>
<ProgId("OLSysISLS71.SlsEntitlement")>
<ComDefaultInterface(GetType(OLSysISLS71._SlsEntitlement))>
Public Class SlsEntitlement
    Implements OLSysISLS71.SlsEntitlement

    ''' <summary>
    ''' Always 0, whatever the current entitlement holds.
    ''' </summary>
    Public ReadOnly Property ConnectWithinPeriodPolicyConstraintEnforcementLevel As Byte Implements OLSysISLS71.SlsEntitlement.ConnectWithinPeriodPolicyConstraintEnforcementLevel
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Like the enforcement level above, this is a constant 0 and never reads
    ''' SlsEntitlement.Current, so changes to the shared entitlement do not show up here.
    ''' </summary>
    Public ReadOnly Property ConsistentHardwarePolicyConstraintEnforcementLevel As Byte Implements OLSysISLS71.SlsEntitlement.ConsistentHardwarePolicyConstraintEnforcementLevel
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Also a constant 0, so none of the three enforcement-level properties depends on the shared
    ''' entitlement.
    ''' </summary>
    Public ReadOnly Property HardwareSwitchPolicyConstraintEnforcementLevel As Byte Implements OLSysISLS71.SlsEntitlement.HardwareSwitchPolicyConstraintEnforcementLevel
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Passed through unchanged from the current entitlement on each read. This and
    ''' MaxHardwareSwitchCount are switch limits taken from stored data, while the enforcement
    ''' levels above are fixed.
    ''' </summary>
    Public ReadOnly Property MaxHardwareSwitchAge As Integer Implements OLSysISLS71.SlsEntitlement.MaxHardwareSwitchAge
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchAge
        End Get
    End Property

    Public ReadOnly Property MaxHardwareSwitchCount As Integer Implements OLSysISLS71.SlsEntitlement.MaxHardwareSwitchCount
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchCount
        End Get
    End Property

    ''' <summary>
    ''' Always True, so a COM caller that compares signatures sees a match on every call, whatever
    ''' the current entitlement or hardware data holds.
    ''' </summary>
    Public ReadOnly Property DoHardwareSignaturesMatch As Boolean Implements OLSysISLS71.SlsEntitlement.DoHardwareSignaturesMatch
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property HardwareSwitchDatesCount As Integer Implements OLSysISLS71.SlsEntitlement.HardwareSwitchDatesCount
        Get
            ' The count goes through ConversionHelper.ToInt16 and is then widened to the Integer
            ' the interface declares.
            Return ConversionHelper.ToInt16(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Count)
        End Get
    End Property

    Public ReadOnly Property MaxHardwareSwitchDate As Date Implements OLSysISLS71.SlsEntitlement.MaxHardwareSwitchDate
        Get
            ' The latest date is found with LINQ Max, which scans the whole HardwareSwitchDates
            ' collection each time the property is read. Unlike ActivationDate, no day-zero
            ' substitute is applied here.
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Max()
        End Get
    End Property

    Public ReadOnly Property LastModificationDate As Date Implements OLSysISLS71.SlsEntitlement.LastModificationDate
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.LastModificationDate
        End Get
    End Property

    Public ReadOnly Property IsActivated As Boolean Implements OLSysISLS71.SlsEntitlement.IsActivated
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsActivated
        End Get
    End Property

    Public ReadOnly Property ActivationDate As Date Implements OLSysISLS71.SlsEntitlement.ActivationDate
        Get
            Dim date1 = Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate
            ' HasValue is checked before Value is read because reading Value of an empty nullable
            ' throws InvalidOperationException. An entitlement that was never activated therefore
            ' yields day zero instead of an exception.
            If date1.HasValue Then
                Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate.Value
            Else
                ' A missing date comes back as 1899-12-30. That is day zero of an OLE Automation
                ' date (a VB6 Date of 0), and it is needed because a COM Date cannot be null.
                Return New Date(1899, 12, 30)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Read fresh from Current on each call, so a change to the shared entitlement shows up on the
    ''' next read without creating this COM object again.
    ''' </summary>
    Public ReadOnly Property MaxParallelInstallations As Integer Implements OLSysISLS71.SlsEntitlement.MaxParallelInstallations
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxParallelInstallations
        End Get
    End Property

    ''' <summary>
    ''' WaitingPeriod and ActivationPeriod are both fixed at 0 and ignore the shared entitlement,
    ''' unlike ConnectWithinPeriod, which is read from it.
    ''' </summary>
    Public ReadOnly Property WaitingPeriod As Integer Implements OLSysISLS71.SlsEntitlement.WaitingPeriod
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property ActivationPeriod As Integer Implements OLSysISLS71.SlsEntitlement.ActivationPeriod
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The period comes from the current entitlement, even though the enforcement level for this
    ''' same constraint is a constant 0 above.
    ''' </summary>
    Public ReadOnly Property ConnectWithinPeriod As Integer Implements OLSysISLS71.SlsEntitlement.ConnectWithinPeriod
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ConnectWithinPeriod
        End Get
    End Property

    Public ReadOnly Property ValidFrom As Date Implements OLSysISLS71.SlsEntitlement.ValidFrom
        Get
            Dim nValue = Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom
            If nValue.HasValue Then
                Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom.Value
            Else
                ' Same day-zero rule as ActivationDate when no start date is set.
                Return New Date(1899, 12, 30)
            End If
        End Get
    End Property

    Public ReadOnly Property ValidTo As Date Implements OLSysISLS71.SlsEntitlement.ValidTo
        Get
            Dim nValue = Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo
            If nValue.HasValue Then
                Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo.Value
            Else
                ' Same day-zero rule when no end date is set.
                Return New Date(1899, 12, 30)
            End If
        End Get
    End Property

    ''' <summary>
    ''' IsValid comes straight from the shared entitlement. This class does not combine it with
    ''' ValidFrom, ValidTo or the subscription end date.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean Implements OLSysISLS71.SlsEntitlement.IsValid
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsValid
        End Get
    End Property

    ''' <summary>
    ''' Always day zero, as are the two delay dates below.
    ''' </summary>
    Public ReadOnly Property ActivationDelayLimit As Date Implements OLSysISLS71.SlsEntitlement.ActivationDelayLimit
        Get
            Return New Date(1899, 12, 30)
        End Get
    End Property

    Public ReadOnly Property ActivationDelayWarning As Date Implements OLSysISLS71.SlsEntitlement.ActivationDelayWarning
        Get
            Return New Date(1899, 12, 30)
        End Get
    End Property

    Public ReadOnly Property ActivationDelayMessageSwitch As Date Implements OLSysISLS71.SlsEntitlement.ActivationDelayMessageSwitch
        Get
            Return New Date(1899, 12, 30)
        End Get
    End Property

    Public Function GetSubscriptionEndDate() As Date Implements OLSysISLS71.SlsEntitlement.GetSubscriptionEndDate
        ' This is a static call, unlike most members here, which go through Current.
        Dim date1 = Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.GetSubscriptionEndDate()
        ' Dates before day zero are clamped to day zero as well, so COM callers never receive a
        ' negative OLE date. For example, both Nothing and 1899-12-29 come back as 1899-12-30.
        If date1.HasValue = True AndAlso date1.Value >= New Date(1899, 12, 30) Then
            ' A value of exactly 1899-12-30 passes the >= test and is returned as is, so day zero
            ' maps to itself, and any later date such as 2030-01-01 is returned unchanged.
            Return date1.Value
        Else
            Return New Date(1899, 12, 30)
        End If
    End Function

    Public Sub ActivateInstallation() Implements OLSysISLS71.SlsEntitlement.ActivateInstallation
        ' Activation is delegated to the current entitlement object. This class holds no state of
        ' its own, so there is nothing here to reset afterwards.
        Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivateInstallation()
    End Sub

    Public Sub Notify(nNotificationCode As Integer) Implements OLSysISLS71.SlsEntitlement.Notify
        ' Do nothing.
    End Sub

    Public Function IsMultiUserServiceInternetConnected() As Boolean Implements OLSysISLS71.SlsEntitlement.IsMultiUserServiceInternetConnected
        ' Called as a static member of the shared type, like GetSubscriptionEndDate, rather than
        ' through Current.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.IsMultiUserServiceInternetConnected()
    End Function

    Public Function HasLicenseChanged() As Boolean Implements OLSysISLS71.SlsEntitlement.HasLicenseChanged
        ' The change check is delegated to the shared entitlement, and its result is returned
        ' unchanged to the COM caller.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HasLicenseChanged()
    End Function

    Public Function GetNewServerLicense() As String Implements OLSysISLS71.SlsEntitlement.GetNewServerLicense
        ' The COM name GetNewServerLicense maps to GetNewServerLicenseString on the current
        ' entitlement, and the string is returned without any conversion.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.GetNewServerLicenseString()
    End Function

    Public Function GetLicenseDescription(license As String) As String Implements OLSysISLS71.SlsEntitlement.GetLicenseDescription
        ' The incoming license string goes through COMInteropHelper.HandleString before the
        ' lookup. The description then comes from LicenseService rather than from the current
        ' entitlement, so the string passed in is what gets described.
        COMInteropHelper.HandleString(license)
        Return Renlarex.Licensing.OfficeLine.LicenseService.GetLicenseDescription(license)
    End Function

    Public Function EntitlementMustBeUsed() As Boolean Implements OLSysISLS71.SlsEntitlement.EntitlementMustBeUsed
        ' Constant False, and no entitlement data is consulted.
        Return False
    End Function

    ''' <summary>
    ''' Function code 1 returns the same value as GetSubscriptionEndDate. Any other code raises VBA
    ''' error 5.
    ''' </summary>
    Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysISLS71.SlsEntitlement.vntUniversal71
        ' Only code 1 is dispatched. It goes to GetSubscriptionEndDate, so the same day-zero
        ' clamping applies on this path.
        Select Case nFunction
            Case 1
                Return GetSubscriptionEndDate()
            Case Else
                ' Err.Raise throws, so this branch never reaches a Return. For example, nFunction
                ' 7 raises error 5 with source "OLSysIInterop71.SlsEntitlement(vntUniversal)" and
                ' a message that ends in "7!".
                Err.Raise(5, "OLSysIInterop71.SlsEntitlement(vntUniversal)", "Nicht unterstützte Funktion " _
                          & nFunction.ToString & "!")
        End Select
    End Function
End Class
End Namespace
