' The OLSysISLS71 COM type library as the facade classes of this assembly implement it: interfaces, enums
' and event delegates, with the members the classes implement. Written beside the embedded definitions
' this folder already holds; the type library's own GUIDs and DispIds are not known here, so these carry none.
Imports System.Runtime.InteropServices

Namespace Global.OLSysISLS71

   Public Interface SlsEntitlement
      Inherits _SlsEntitlement
   End Interface

   Public Interface _SlsEntitlement
      ReadOnly Property ConnectWithinPeriodPolicyConstraintEnforcementLevel As Byte
      ReadOnly Property ConsistentHardwarePolicyConstraintEnforcementLevel As Byte
      ReadOnly Property HardwareSwitchPolicyConstraintEnforcementLevel As Byte
      ReadOnly Property MaxHardwareSwitchAge As Integer
      ReadOnly Property MaxHardwareSwitchCount As Integer
      ReadOnly Property DoHardwareSignaturesMatch As Boolean
      ReadOnly Property HardwareSwitchDatesCount As Integer
      ReadOnly Property MaxHardwareSwitchDate As Date
      ReadOnly Property LastModificationDate As Date
      ReadOnly Property IsActivated As Boolean
      ReadOnly Property ActivationDate As Date
      ReadOnly Property MaxParallelInstallations As Integer
      ReadOnly Property WaitingPeriod As Integer
      ReadOnly Property ActivationPeriod As Integer
      ReadOnly Property ConnectWithinPeriod As Integer
      ReadOnly Property ValidFrom As Date
      ReadOnly Property ValidTo As Date
      ReadOnly Property IsValid As Boolean
      ReadOnly Property ActivationDelayLimit As Date
      ReadOnly Property ActivationDelayWarning As Date
      ReadOnly Property ActivationDelayMessageSwitch As Date
      Function GetSubscriptionEndDate() As Date
      Sub ActivateInstallation()
      Sub Notify(ByVal nNotificationCode As Integer)
      Function IsMultiUserServiceInternetConnected() As Boolean
      Function HasLicenseChanged() As Boolean
      Function GetNewServerLicense() As String
      Function GetLicenseDescription(ByVal license As String) As String
      Function EntitlementMustBeUsed() As Boolean
      Function vntUniversal71(ByVal nFunction As Integer, ByRef vntParams As Array) As Object
   End Interface

End Namespace
