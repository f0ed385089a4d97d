' Presents license entitlement data to COM clients by reading
' OfficeLine.Shared.Licensing.SlsEntitlement.Current on every property access instead of keeping
' state of its own. The class declares no fields, so each read shows what the shared entitlement
' holds at that moment. Members tied to features marked as no longer supported return fixed
' values: zero, True, False or a fallback date literal. Nullable dates are mapped to that literal,
' which equals OLE Automation date 0, because the DateTime return type cannot carry null across
' COM. Two static helpers on the shared type and LicenseService cover the calls that do not go
' through Current.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Licensing
Imports Renlarex.Core.Tools
Imports Renlarex.Licensing.OfficeLine

Namespace Interop80


    ''' <summary>
    ''' No constructor is declared, so VB supplies a public parameterless one and COM clients can
    ''' create the class by its ProgId. ClassInterfaceType.None with ComDefaultInterface means COM
    ''' sees the members only through the _SlsEntitlement interface.
    ''' </summary>
    <ProgId("OLSysIInterop80.SlsEntitlement"), ClassInterface(ClassInterfaceType.None), Guid("78715edf-e78a-498b-b551-49d22391f50a"), ComDefaultInterface(GetType(OLSysIInterop80._SlsEntitlement))> _
    Public Class SlsEntitlement

        Implements OLSysIInterop80.SlsEntitlement


#Region "== Neu =="

        ''' <summary> Verbindungsperiode des Clients. </summary>
        Public ReadOnly Property ConnectWithinPeriodPolicyConstraintEnforcementLevel() _
        As Byte Implements OLSysIInterop80.SlsEntitlement.ConnectWithinPeriodPolicyConstraintEnforcementLevel
            Get
                ' Fixed at 0 without consulting the shared entitlement; the two enforcement-level
                ' properties below work the same way.
                Return 0
            End Get
        End Property

        ''' <summary> Anzahl der unterschiedlichen Hardware-Registrierungen. </summary>
        Public ReadOnly Property ConsistentHardwarePolicyConstraintEnforcementLevel() As Byte _
        Implements OLSysIInterop80.SlsEntitlement.ConsistentHardwarePolicyConstraintEnforcementLevel
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property HardwareSwitchPolicyConstraintEnforcementLevel() As Byte _
        Implements OLSysIInterop80.SlsEntitlement.HardwareSwitchPolicyConstraintEnforcementLevel
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property MaxHardwareSwitchAge() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.MaxHardwareSwitchAge
            Get
                ' Passed through from Current with no range check or conversion.
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchAge
            End Get
        End Property

        ''' <summary> Anzahl der unterschiedlichen Hardware-Registrierungen. </summary>
        Public ReadOnly Property MaxHardwareSwitchCount() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.MaxHardwareSwitchCount
            Get
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxHardwareSwitchCount
            End Get
        End Property

        ''' <summary>
        ''' Returns True on every call, so no signature mismatch is ever reported through this
        ''' property.
        ''' </summary>
        Public ReadOnly Property DoHardwareSignaturesMatch() As Boolean _
        Implements OLSysIInterop80.SlsEntitlement.DoHardwareSignaturesMatch
            Get
                'Nicht mehr unterstützt...
                Return True
            End Get
        End Property

        Public ReadOnly Property HardwareSwitchDatesCount() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.HardwareSwitchDatesCount
            Get
                ' The count goes through ConversionHelper.ToInt16, and the Int16 result widens
                ' implicitly to the Integer return type; for example, three recorded switch dates
                ' return 3.
                Return _
                    ConversionHelper.ToInt16(OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Count)
            End Get
        End Property

        Public ReadOnly Property MaxHardwareSwitchDate() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.MaxHardwareSwitchDate
            Get
                ' Max over HardwareSwitchDates yields the latest recorded switch; of two dates,
                ' the later one is returned.
                Return _
                    OfficeLine.Shared.Licensing.SlsEntitlement.Current.HardwareSwitchDates.Max
            End Get
        End Property

        ''' <summary> Zeitpunkt der letzten Änderung. </summary>
        Public ReadOnly Property LastModificationDate() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.LastModificationDate
            Get
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.LastModificationDate
            End Get
        End Property

        ''' <summary> Der Zustand der Aktivierung für diese Installation. </summary>
        Public ReadOnly Property IsActivated() As Boolean _
        Implements OLSysIInterop80.SlsEntitlement.IsActivated
            Get
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsActivated
            End Get
        End Property

        ''' <summary> Zeitpunkt der Aktivierung. </summary>
        Public ReadOnly Property ActivationDate() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ActivationDate
            Get
                ' When ActivationDate has no value, the fallback literal is returned instead. A
                ' present value passes through unchanged.
                Dim d As DateTime? = OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate
                Return If(d.HasValue, OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivationDate.Value,
                          #12/30/1899#)
            End Get
        End Property

        ''' <summary> Anzahl der Client-Installationen. </summary>
        Public ReadOnly Property MaxParallelInstallations() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.MaxParallelInstallations
            Get
                ' Passed straight from Current; this wrapper adds no limit of its own.
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.MaxParallelInstallations
            End Get
        End Property

        ''' <summary>
        ''' Fixed at 0 whatever the entitlement holds; ActivationPeriod below does the same.
        ''' </summary>
        Public ReadOnly Property WaitingPeriod() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.WaitingPeriod
            Get
                Return 0 'Nicht mehr unterstützt...
            End Get
        End Property

        Public ReadOnly Property ActivationPeriod() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.ActivationPeriod
            Get
                Return 0 'Nicht mehr unterstützt...
            End Get
        End Property

        ''' <summary> Verbindungsperiode des Clients. </summary>
        Public ReadOnly Property ConnectWithinPeriod() As Integer _
        Implements OLSysIInterop80.SlsEntitlement.ConnectWithinPeriod
            Get
                ' Read from Current on each access with no conversion.
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.ConnectWithinPeriod
            End Get
        End Property

        ''' <summary> Gültig ab. </summary>
        Public ReadOnly Property ValidFrom() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ValidFrom
            Get
                ' Same null mapping as ActivationDate: a missing ValidFrom becomes the fallback
                ' literal.
                Dim d As DateTime? = OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom
                Return If(d.HasValue, OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidFrom.Value,
                          #12/30/1899#)
            End Get
        End Property

        ''' <summary> Gültig bis. </summary>
        Public ReadOnly Property ValidTo() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ValidTo
            Get
                ' Same null mapping for ValidTo, so an open-ended range surfaces as the fallback
                ' literal rather than null.
                Dim d As DateTime? = OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo
                Return If(d.HasValue, OfficeLine.Shared.Licensing.SlsEntitlement.Current.ValidTo.Value, #12/30/1899#)
            End Get
        End Property

        ''' <summary> Zeitraumprüfung. </summary>
        Public ReadOnly Property IsValid() As Boolean _
        Implements OLSysIInterop80.SlsEntitlement.IsValid
            Get
                ' The period check is done by Current; this property only forwards its Boolean.
                Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.IsValid
            End Get
        End Property

        ''' <summary> Enddatum für die Aktivierungsfrist. </summary>
        Public ReadOnly Property ActivationDelayLimit() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ActivationDelayLimit
            Get
                ' Fixed fallback literal, the same one the nullable date properties use; the next
                ' two properties return it too.
                Return #12/30/1899# 'Nicht mehr unterstützt...
            End Get
        End Property

        ''' <summary> Startdatum für die Aktivierungsmahnung. </summary>
        Public ReadOnly Property ActivationDelayWarning() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ActivationDelayWarning
            Get
                Return #12/30/1899# 'Nicht mehr unterstützt...
            End Get
        End Property

        ''' <summary> Startzeitpunkt des Weghorchens bei Notification. </summary>
        Public ReadOnly Property ActivationDelayMessageSwitch() As DateTime _
        Implements OLSysIInterop80.SlsEntitlement.ActivationDelayMessageSwitch
            Get
                Return #12/30/1899# 'Nicht mehr unterstützt...
            End Get
        End Property

#End Region


#Region "== Spezifisch für OfficeLine =="

        ''' <summary> Das Enddatum des Lizenz-Abos. </summary>
        Public Function GetSubscriptionEndDate() As DateTime Implements OLSysIInterop80.SlsEntitlement.GetSubscriptionEndDate
            ' Goes through the static GetSubscriptionEndDate rather than through Current.
            Dim d As DateTime? = OfficeLine.Shared.Licensing.SlsEntitlement.GetSubscriptionEndDate
            ' Missing values and any date earlier than the fallback literal are both raised to
            ' that literal, so the result never falls below OLE Automation date 0; one day before
            ' the literal comes back as the literal, and later dates pass through unchanged.
            If Not d.HasValue OrElse d.Value < #12/30/1899# Then Return #12/30/1899#
            Return d.Value
        End Function

        ''' <summary> Aktiviert die Installation. </summary>
        Public Sub ActivateInstallation() Implements OLSysIInterop80.SlsEntitlement.ActivateInstallation
            ' Delegated to Current with no result returned; IsActivated reads Current.IsActivated
            ' to show the state.
            OfficeLine.Shared.Licensing.SlsEntitlement.Current.ActivateInstallation()
        End Sub

#End Region


        ''' <summary> Lizenz Überwachung. </summary>
        ''' <param name="nNotificationCode">Notify-Code.</param>
        Public Sub Notify(ByVal nNotificationCode As Integer) Implements OLSysIInterop80.SlsEntitlement.Notify
        End Sub


#Region "== Helper =="

        Public Function IsMultiUserServiceInternetConnected() As Boolean _
            Implements OLSysIInterop80.SlsEntitlement.IsMultiUserServiceInternetConnected
            ' Static call on the shared SlsEntitlement type, not on Current.
            Return OfficeLine.Shared.Licensing.SlsEntitlement.IsMultiUserServiceInternetConnected()
        End Function

        Public Function HasLicenseChanged() As Boolean Implements OLSysIInterop80.SlsEntitlement.HasLicenseChanged
            ' Forwarded from Current unchanged; this wrapper keeps no earlier license to compare
            ' against.
            Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.HasLicenseChanged
        End Function

        ''' <summary> Die neue Lizenz holen. </summary>
        Public Function GetNewServerLicense() As String Implements OLSysIInterop80.SlsEntitlement.GetNewServerLicense
            ' The string from GetNewServerLicenseString is handed back as is.
            Return OfficeLine.Shared.Licensing.SlsEntitlement.Current.GetNewServerLicenseString
        End Function

        ''' <summary> Lizenzbeschreibung. </summary>
        Public Function GetLicenseDescription(ByVal license As String) As String _
            Implements OLSysIInterop80.SlsEntitlement.GetLicenseDescription
            COMInteropHelper.HandleString(license)
            ' HandleString runs on the license text before LicenseService builds the description
            ' from it.
            Return LicenseService.GetLicenseDescription(license)
        End Function

        ''' <summary> Funktion, die den Entitlementeinsatz überhaupt ermöglicht. </summary>
        Public Function EntitlementMustBeUsed() As Boolean Implements OLSysIInterop80.SlsEntitlement.EntitlementMustBeUsed
            ' Fixed False regardless of the entitlement's state.
            Return False
        End Function

#End Region

        ''' <summary> Universal Method. </summary>
        ''' <param name="nFunction">Nummer.</param>
        ''' <param name="vntParams">Parameter.</param>
        Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As Array) As Object _
            Implements OLSysIInterop80.SlsEntitlement.vntUniversal80
            Select Case nFunction
                Case Else
                    ' Only Case Else exists, so every nFunction raises error 5 carrying the
                    ' number; Err.Raise throws, so the Return below is never reached.
                    Err.Raise(5, "OLSysIInterop80.SlsEntitlement(vntUniversal)",
                              "Nicht unterstützte Funktion " & nFunction.ToString & "!")
            End Select
            'return dummy
            Return Nothing
        End Function

    End Class

End Namespace
