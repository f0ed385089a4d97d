' Exposes registry reads, writes, deletes and enumeration to COM callers. Most methods first pass
' their string arguments through COMInteropHelper.HandleString. They then use RealRegistryAccess
' to choose the machine-wide or per-user store of the configuration layer, based on bAllUsers.
' Enumerations come back as VBA collections built by CreateVBACollectionFromArray.
' vntPublicQueryValue works differently: it opens a raw Win32 registry root by name and returns
' the caller's default on any failure. The class holds no state of its own, so calls can come in
' any order.
Imports System.Runtime.InteropServices
Imports Renlarex.Core
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Settings.OfficeLine

Namespace Interop80
<Guid("49d5c7f5-0776-442b-aac5-94268795e25c")>
<ComDefaultInterface(GetType(OLSysIInterop80._RegistryAccess))>
<ProgId("OLSysIInterop80.RegistryAccess")>
<ClassInterface(ClassInterfaceType.None)>
Public Class RegistryAccess
    Implements OLSysIInterop80.RegistryAccess

#Region "RegistryAccess-Module"

    Public Function colEnumKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As VBA.Collection Implements OLSysIInterop80._RegistryAccess.colEnumKey
        ' Stellt alle Unterschlüssel einer Registry Sub-Key der entsprechenden Hauptklasse zurueck
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Dim avalues() As String
        ' If EnumKey returns Nothing, the helper yields an empty collection instead of failing.
        avalues = RealRegistryAccess(bAllUsers).EnumKey(sSubKey, sKey)
        Return CreateVBACollectionFromArray(avalues)
    End Function

    Public Function colEnumValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") As VBA.Collection Implements OLSysIInterop80._RegistryAccess.colEnumValue
        ' Stellt alle Schlüssel einer Registry Sub-Key der entsprechenden Hauptklasse zurueck
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Dim avalues() As String = RealRegistryAccess(bAllUsers).EnumValue(sSubKey, sKey)
        Return CreateVBACollectionFromArray(avalues)
    End Function

    Public Sub DeleteKey(ByVal bAllUsers As Boolean, ByVal sSubKey As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80._RegistryAccess.DeleteKey
        ' Löschen eines Unterschlüssel
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        RealRegistryAccess(bAllUsers).DeleteKey(sSubKey, sKey)
    End Sub

    Public Sub DeleteValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80._RegistryAccess.DeleteValue
        ' Löschen eines Wertes
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Tools.COMInteropHelper.HandleString(sValue)
        RealRegistryAccess(bAllUsers).DeleteValue(sSubKey, sValue, sKey)
    End Sub

    Public Sub SetValueLong(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "") Implements OLSysIInterop80._RegistryAccess.SetValueLong
        ' Legt einen Eintrag im RegistryKey für eine Long an
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Tools.COMInteropHelper.HandleString(sValue)
        RealRegistryAccess(bAllUsers).SetValue(sSubKey, sValue, lData, sKey)
    End Sub

    Public Sub SetValueText(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80._RegistryAccess.SetValueText
        ' Legt einen Eintrag im RegistryKey für einen Text an
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Tools.COMInteropHelper.HandleString(sValue)
        Tools.COMInteropHelper.HandleString(sData)

        RealRegistryAccess(bAllUsers).SetValue(sSubKey, sValue, sData, sKey)
    End Sub

    Public Function vntQueryValue(ByVal bAllUsers As Boolean, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object Implements OLSysIInterop80._RegistryAccess.vntQueryValue
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sKey)
        Tools.COMInteropHelper.HandleString(sValue)
        Tools.COMInteropHelper.HandleOptional(vntDefault)

        ' The caller's default goes to QueryValue unchanged, and QueryValue decides when to return
        ' it instead of a stored value.
        Return RealRegistryAccess(bAllUsers).QueryValue(sSubKey, sValue, vntDefault, sKey)

    End Function

    ''' <summary>
    ''' Returns the RegDefaultKey
    ''' </summary>
    Public Function GetRegDefaultKey() As String Implements OLSysIInterop80._RegistryAccess.GetRegDefaultKey
        ' This requires the configured access object to be a ConfigurationAccess; any other
        ' implementation makes CType throw InvalidCastException.
        Return CType(ConfigurationService.ConfigurationAccess, ConfigurationAccess).RegistryDefaultKey
    End Function

    ''' <summary>
    ''' Wert aus einem beliebigem RegistryKey Lesen
    ''' </summary>
    Public Function vntPublicQueryValue(ByVal sRoot As String, ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing) As Object Implements OLSysIInterop80._RegistryAccess.vntPublicQueryValue
        Tools.COMInteropHelper.HandleString(sRoot)
        Tools.COMInteropHelper.HandleString(sSubKey)
        Tools.COMInteropHelper.HandleString(sValue)
        Tools.COMInteropHelper.HandleOptional(vntDefault)

        Dim vntValue As Object = Nothing
        Try
            ' When the subkey does not exist, OpenSubKey returns Nothing and the GetValue call
            ' throws. That exception, and an unknown root name from SelectRegistryRoot, both end
            ' in the Catch, so the caller gets vntDefault.
            Using oKey As Microsoft.Win32.RegistryKey = SelectRegistryRoot(sRoot).OpenSubKey(sSubKey)
                vntValue = oKey.GetValue(sValue)
            End Using
        Catch
            vntValue = Nothing
        End Try

        ' Wenn Fehler aufgetreten ist, Defaultwert zurückgeben
        If vntValue Is Nothing Then
            Return vntDefault
        Else
            Return vntValue
        End If
    End Function

    ' Root Property verknüpfen und falls ungültig Exception werfen
    Private Shared Function SelectRegistryRoot(ByVal root As String) As Microsoft.Win32.RegistryKey
        ' Names are compared in invariant upper case, so "hkey_current_user" matches. Only full
        ' hive names are accepted: "HKCU" falls to Case Else and raises ArgumentException.
        Select Case root.ToUpper(System.Globalization.CultureInfo.InvariantCulture)
            Case "HKEY_CLASSES_ROOT"
                Return Microsoft.Win32.Registry.ClassesRoot
            Case "HKEY_CURRENT_CONFIG"
                Return Microsoft.Win32.Registry.CurrentConfig
            Case "HKEY_CURRENT_USER"
                Return Microsoft.Win32.Registry.CurrentUser
            Case "HKEY_LOCAL_MACHINE"
                Return Microsoft.Win32.Registry.LocalMachine
            Case "HKEY_PERFORMANCE_DATA"
                Return Microsoft.Win32.Registry.PerformanceData
            Case "HKEY_USERS"
                Return Microsoft.Win32.Registry.Users
            Case Else
                Throw New ArgumentException("'root' entspricht keinem Registrykey!", "root")
        End Select
    End Function

    ''' <summary>
    ''' Returns the correct Reg-Access model
    ''' </summary>
    Private Shared Function RealRegistryAccess(bAllUsers As Boolean) As Core.Settings.IRegistryAccess
        ' True selects the LocalMachine store and False the CurrentUser store. The configuration
        ' access is read again on every call, so this method keeps no cached choice.
        If bAllUsers Then
            Return CType(ConfigurationService.ConfigurationAccess, ConfigurationAccess).LocalMachine
        Else
            Return CType(ConfigurationService.ConfigurationAccess, ConfigurationAccess).CurrentUser
        End If
    End Function

    ''' <summary>
    ''' Wandelt einen string-Array in ein VBA Collection-Objekt um.
    ''' </summary>
    ''' <param name="aStringValues">String Array mit den Werten das in die Collection geschrieben werden soll.</param>
    ''' <returns>Gefülltes Collection-Objekt</returns>
    Private Shared Function CreateVBACollectionFromArray(ByVal aStringValues() As String) As VBA.Collection
        Dim VBAColl As VBA.Collection = VBACollectionHelper.NewVBACollection
        If Not aStringValues Is Nothing Then

            Dim nCount As Integer
            For nCount = 0 To aStringValues.Length - 1
                ' Items are added in array order without keys, so duplicates are kept. Because VBA
                ' collections are 1-based, array element 0 becomes collection item 1.
                Dim currentValue As Object = aStringValues.GetValue(nCount)
                VBAColl.Add(currentValue)
            Next
        End If
        Return VBAColl
    End Function

#End Region

#Region "Universal"

    ''' <summary>
    ''' No function number is supported. Every lFunction, including 1, raises VB error 5 with the
    ''' number in its message, so the Return below is never reached.
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._RegistryAccess.vntUniversal80
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.RegistryAccess(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

#End Region

End Class
End Namespace
