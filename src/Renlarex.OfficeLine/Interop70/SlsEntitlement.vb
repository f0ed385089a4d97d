' Exposes the current software licensing entitlement to COM callers as OLSysISLS70.SlsEntitlement.
' The object keeps no state: each instance-based member reads
' Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current at the moment of the call, so values
' follow whatever entitlement is current then. The activation delay values, the connection check
' and EntitlementMustBeUsed come from shared members of that class instead. Values are reshaped
' for COM on the way out: enforcement levels become Byte, nullable dates become the OLE Automation
' zero date, and a collection count becomes a number. Methods forward activation, notification and
' license-string requests to the same class or to the license service.
Imports Renlarex.OfficeLine.Interop70
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.Core.Licensing
Imports Renlarex.OfficeLine.Shared.Licensing


Namespace Interop70
''' <summary>
''' No constructor is declared, so COM creates it through its ProgId with the default constructor.
''' Because nothing is stored per instance, two instances read at the same moment report the same
''' values.
''' </summary>
<ComDefaultInterface(GetType(OLSysISLS70._SlsEntitlement))> _
<ProgId("OLSysISLS70.SlsEntitlement")> <Guid("dd16f5c5-a490-4dd9-b786-e6314175e63a")> _
<ClassInterface(ClassInterfaceType.None)> _
Public Class SlsEntitlement
    Implements OLSysISLS70.SlsEntitlement

    '   PolicyConstraint.EnforcementLevel for COM objects -----------------------------
    Public ReadOnly Property ConnectWithinPeriodPolicyConstraintEnforcementLevel As Byte Implements OLSysISLS70.SlsEntitlement.ConnectWithinPeriodPolicyConstraintEnforcementLevel
        Get
            ' The constraint's enforcement level goes through ConversionHelper.ToByte because the
            ' COM interface declares these properties as Byte. The consistent-hardware and
            ' hardware-switch levels below follow the same pattern.
            Return ConversionHelper.ToByte(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ConnectWithinPeriodPolicyConstraint.EnforcementLevel)
        End Get
    End Property

    Public ReadOnly Property ConsistentHardwarePolicyConstraintEnforcementLevel As Byte Implements OLSysISLS70.SlsEntitlement.ConsistentHardwarePolicyConstraintEnforcementLevel
        Get
            Return ConversionHelper.ToByte(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ConsistentHardwarePolicyConstraint.EnforcementLevel)
        End Get
    End Property

    Public ReadOnly Property HardwareSwitchPolicyConstraintEnforcementLevel As Byte Implements OLSysISLS70.SlsEntitlement.HardwareSwitchPolicyConstraintEnforcementLevel
        Get
            Return ConversionHelper.ToByte(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchPolicyConstraint.EnforcementLevel)
        End Get
    End Property

    ''' <summary>
    ''' MaxHardwareSwitchAge and MaxHardwareSwitchCount are passed through as Integer without any
    ''' conversion.
    ''' </summary>
    Public ReadOnly Property MaxHardwareSwitchAge As Integer Implements OLSysISLS70.SlsEntitlement.MaxHardwareSwitchAge
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchAge
        End Get
    End Property

    Public ReadOnly Property MaxHardwareSwitchCount As Integer Implements OLSysISLS70.SlsEntitlement.MaxHardwareSwitchCount
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchCount
        End Get
    End Property

    'read only
    Public ReadOnly Property DoHardwareSignaturesMatch As Boolean Implements OLSysISLS70.SlsEntitlement.DoHardwareSignaturesMatch
        Get
            ' Read fresh from Current on each access, so repeated reads can change if the current
            ' entitlement changes in between.
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.DoHardwareSignaturesMatch
        End Get
    End Property

    'read only
    Public ReadOnly Property HardwareSwitchDatesCount As Integer Implements OLSysISLS70.SlsEntitlement.HardwareSwitchDatesCount
        Get
            ' The count is narrowed through ConversionHelper.ToInt16 and then widened back to the
            ' Integer the property returns, so the caller receives a 32-bit value.
            Return ConversionHelper.ToInt16(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Count)
        End Get
    End Property

    'read only
    Public ReadOnly Property MaxHardwareSwitchDate As DateTime Implements OLSysISLS70.SlsEntitlement.MaxHardwareSwitchDate
        Get
            ' Returns the latest entry of HardwareSwitchDates using LINQ Max.
            ' HardwareSwitchDatesCount tells a caller how many entries there are.
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Max()
        End Get
    End Property

    'read only
    Public ReadOnly Property LastModificationDate As DateTime Implements OLSysISLS70.SlsEntitlement.LastModificationDate
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.LastModificationDate
        End Get
    End Property

    'read only
    Public ReadOnly Property IsActivated As Boolean Implements OLSysISLS70.SlsEntitlement.IsActivated
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsActivated
        End Get
    End Property

    'read only
    Public ReadOnly Property ActivationDate As DateTime Implements OLSysISLS70.SlsEntitlement.ActivationDate
        Get
            ' A COM Date cannot be null, so a missing activation date is reported as the OLE
            ' Automation zero date given by the literal below. A caller therefore sees that value
            ' whenever no activation date is set.
            Return If(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate.HasValue, Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate.Value, #12/30/1899#)
        End Get
    End Property

    'read only
    Public ReadOnly Property MaxParallelInstallations As Integer Implements OLSysISLS70.SlsEntitlement.MaxParallelInstallations
        Get
            ' MaxParallelInstallations, WaitingPeriod, ActivationPeriod and ConnectWithinPeriod
            ' are plain Integer pass-throughs of the current entitlement.
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxParallelInstallations
        End Get
    End Property

    'read only
    Public ReadOnly Property WaitingPeriod As Integer Implements OLSysISLS70.SlsEntitlement.WaitingPeriod
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.WaitingPeriod
        End Get
    End Property

    'read only
    Public ReadOnly Property ActivationPeriod As Integer Implements OLSysISLS70.SlsEntitlement.ActivationPeriod
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationPeriod
        End Get
    End Property

    'read only
    Public ReadOnly Property ConnectWithinPeriod As Integer Implements OLSysISLS70.SlsEntitlement.ConnectWithinPeriod
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ConnectWithinPeriod
        End Get
    End Property

    'read only
    Public ReadOnly Property ValidFrom As DateTime Implements OLSysISLS70.SlsEntitlement.ValidFrom
        Get
            ' ValidFrom and ValidTo use the same mapping as ActivationDate, so an open start or
            ' end of the validity range reads as the zero date.
            Return If(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom.HasValue, Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom.Value, #12/30/1899#)
        End Get
    End Property

    'read only
    Public ReadOnly Property ValidTo As DateTime Implements OLSysISLS70.SlsEntitlement.ValidTo
        Get
            Return If(Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo.HasValue, Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo.Value, #12/30/1899#)
        End Get
    End Property

    'read only
    Public ReadOnly Property IsValid As Boolean Implements OLSysISLS70.SlsEntitlement.IsValid
        Get
            ' Returned as the current entitlement reports it; this wrapper does not combine it
            ' with the validity dates above.
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsValid
        End Get
    End Property

    ''' <summary>
    ''' These three values come from shared members of the licensing class rather than from Current,
    ''' so they do not depend on which entitlement object is current.
    ''' </summary>
    Public ReadOnly Property ActivationDelayLimit() As DateTime Implements OLSysISLS70.SlsEntitlement.ActivationDelayLimit
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.ActivationDelayLimit
        End Get
    End Property
    Public ReadOnly Property ActivationDelayWarning() As DateTime Implements OLSysISLS70.SlsEntitlement.ActivationDelayWarning
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.ActivationDelayWarning
        End Get
    End Property
    Public ReadOnly Property ActivationDelayMessageSwitch() As DateTime Implements OLSysISLS70.SlsEntitlement.ActivationDelayMessageSwitch
        Get
            Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.ActivationDelayMessageSwitch
        End Get
    End Property

    '******************** methods *********************************************
    'finalize an installation post activation
    Public Sub ActivateInstallation() Implements OLSysISLS70.SlsEntitlement.ActivateInstallation
        ' Acts on whatever entitlement is current at call time. Nothing is cached here, so later
        ' property reads go back to Current and see any change this call makes there.
        Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivateInstallation()
    End Sub

    'Notify the license about a notification code
    Public Sub Notify(nNotificationCode As Integer) Implements OLSysISLS70.SlsEntitlement.Notify
        ' The integer code is passed through unchanged to the current entitlement.
        Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.Notify(nNotificationCode)
    End Sub

    'returns TRUE if a permanently open MultiUserService connection exists
    Public Function IsMultiUserServiceInternetConnected() As Boolean Implements OLSysISLS70.SlsEntitlement.IsMultiUserServiceInternetConnected
        ' A shared member of the licensing class, so it is answered without going through Current.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.IsMultiUserServiceInternetConnected
    End Function

    'Determines whether the license has changed
    Public Function HasLicenseChanged() As Boolean Implements OLSysISLS70.SlsEntitlement.HasLicenseChanged
        ' Read from the current entitlement on every call, not remembered between calls.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.HasLicenseChanged
    End Function

    Public Function GetNewServerLicense() As String Implements OLSysISLS70.SlsEntitlement.GetNewServerLicense
        ' The interface name differs from the member it calls; the string is returned as
        ' GetNewServerLicenseString produces it.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.Current.GetNewServerLicenseString()
    End Function

    Public Function GetLicenseDescription(ByVal [license] As String) As String Implements OLSysISLS70.SlsEntitlement.GetLicenseDescription
        COMInteropHelper.HandleString([license])
        ' The only member that goes to the license service rather than the entitlement. The
        ' license text passes through HandleString first, and the description is returned.
        Return Renlarex.Licensing.OfficeLine.LicenseService.GetLicenseDescription([license])
    End Function

    Public Function EntitlementMustBeUsed() As Boolean Implements OLSysISLS70.SlsEntitlement.EntitlementMustBeUsed
        ' Like the activation delay values, this comes from a shared member and not from Current.
        Return Renlarex.OfficeLine.Shared.Licensing.SlsEntitlement.EntitlementMustBeUsed
    End Function

    'universal method (dummy)
    Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysISLS70.SlsEntitlement.vntUniversal70
        Select Case nFunction
            Case Else
                ' Every function number reaches Case Else and raises VB error 5. ToString gives
                ' the same digits as LTrim(Str()) used in the other interop classes, so 12 becomes
                ' "12" and -3 becomes "-3".
                Err.Raise(5, "OLSysIInterop70.SlsEntitlement(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
                Return Nothing
        End Select
    End Function

End Class
End Namespace
