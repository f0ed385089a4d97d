Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Renlarex.Core.Settings
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine
Imports OLSysIInterop71

Namespace Interop71

    ''' <summary>
    ''' COM access to registry settings. Every method except vntPublicQueryValue and
    ''' GetRegDefaultKey goes through the configuration service rather than Microsoft.Win32
    ''' directly.
    ''' </summary>
    <Guid("3b18bb18-dc22-42ea-b8bc-82d640c7ca83")>
    <ProgId("OLSysIInterop71.RegistryAccess")>
    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(_RegistryAccess))>
    Public Class RegistryAccess
        Implements OLSysIInterop71.RegistryAccess

        ''' <summary>
        ''' Enumerates the subkeys of a registry key.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER"or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sKey">The name of the parent key to enumerate. If this parameter
        ''' is omitted or an empty string is specified, the root key will be used.</param>
        ''' <returns>A Collection with String values containing the subkey names.</returns>
        Public Function colEnumKey(bAllUsers As Boolean, sSubKey As String, Optional sKey As String = "") As VBA.Collection _
                Implements _RegistryAccess.colEnumKey

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)

            ' A Nothing array from EnumKey yields an empty collection, not Nothing, so VB6 can
            ' always run For Each over the result.
            Dim ret As VBA.Collection = CreateVBACollectionFromArray(RealRegistryAccess(bAllUsers).EnumKey(sSubKey, sKey))

            Return ret
        End Function

        ''' <summary>
        ''' Enumerates the values of a registry key.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sKey">The key to enumerate. If sKey is omitted or an empty string
        ''' is specified, the root key will be used.</param>
        ''' <returns>A Collection with String values containing the value names.</returns>
        Public Function colEnumValue(bAllUsers As Boolean, sSubKey As String, Optional sKey As String = "") As VBA.Collection _
                Implements _RegistryAccess.colEnumValue

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)

            ' Same as colEnumKey: names come back in array order as a 1-based VBA Collection.
            Return CreateVBACollectionFromArray(RealRegistryAccess(bAllUsers).EnumValue(sSubKey, sKey))

        End Function

        ''' <summary>
        ''' Deletes a registry key.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sKey">The name of the key to delete. If sKey is omitted or an empty String
        ''' is specified, the root key itself will be deleted.</param>
        Public Sub DeleteKey(bAllUsers As Boolean, sSubKey As String, Optional sKey As String = "") _
                Implements _RegistryAccess.DeleteKey

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)

            RealRegistryAccess(bAllUsers).DeleteKey(sSubKey, sKey)
        End Sub

        ''' <summary>
        ''' Deletes a value from the registry.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sValue">The name of the value to delete.</param>
        ''' <param name="sKey">The key name containing the value. If this parameter is
        ''' specified, sSubKey must also be specified.</param>
        Public Sub DeleteValue(bAllUsers As Boolean, sSubKey As String, sValue As String, _
            Optional sKey As String = "") Implements _RegistryAccess.DeleteValue

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)

            RealRegistryAccess(bAllUsers).DeleteValue(sSubKey, sValue, sKey)
        End Sub

        ''' <summary>
        ''' Saves a numeric value to the registry.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sValue">The name of the value to be saved.</param>
        ''' <param name="lData">The numeric value to be saved.</param>
        ''' <param name="sKey">The key name containing the value. If this parameter is
        ''' specified, sSubKey must also be specified.</param>
        Public Sub SetValueLong(bAllUsers As Boolean, sSubKey As String, sValue As String, _
            lData As Integer, Optional sKey As String = "") Implements _RegistryAccess.SetValueLong

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)

            ' lData is a 32-bit Integer, the size of a VB6 Long.
            RealRegistryAccess(bAllUsers).SetValue(sSubKey, sValue, lData, sKey)
        End Sub

        ''' <summary>
        ''' Saves a string value to the registry.
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sValue">The name of the value to be saved.</param>
        ''' <param name="sData">The string value to be saved.</param>
        ''' <param name="sKey">The key name containing the value. If this parameter is
        ''' specified, sSubKey must also be specified.</param>
        Public Sub SetValueText(bAllUsers As Boolean, sSubKey As String, sValue As String, _
            sData As String, Optional sKey As String = "") Implements _RegistryAccess.SetValueText

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            COMInteropHelper.HandleString(sData)

            RealRegistryAccess(bAllUsers).SetValue(sSubKey, sValue, sData, sKey)
        End Sub

        ''' <summary>
        ''' Gets a value from the registry, depending on its type (String or Long).
        ''' </summary>
        ''' <param name="bAllUsers">Determines if shared settings should be used (true) or user-specific settings (False).</param>
        ''' <param name="sSubKey">Must be "HKEY_CURRENT_USER" or "HKEY_LOCAL_MACHINE".</param>
        ''' <param name="sValue">The name of the value to be retrieved.</param>
        ''' <param name="vntDefault">The default value. If sValue does not exist or an
        ''' error occurs, this value will be returned.</param>
        ''' <param name="sKey">The key name containing the value. If this parameter is
        ''' specified, sSubKey must also be specified.</param>
        ''' <returns>The specified value or, if an error occurs, the vntDefault value.</returns>
        Public Function vntQueryValue(bAllUsers As Boolean, sSubKey As String,
                                sValue As String, Optional vntDefault As [Object] = Nothing,
                                Optional sKey As String = "") As Object Implements _RegistryAccess.vntQueryValue

            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            COMInteropHelper.HandleOptional(vntDefault)

            Return RealRegistryAccess(bAllUsers).QueryValue(sSubKey, sValue, vntDefault, sKey)

        End Function

        Public Function GetRegDefaultKey() As String Implements _RegistryAccess.GetRegDefaultKey
            ' Not read from the registry here. The configured default key comes from the
            ' configuration service.
            Return Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RegistryDefaultKey
        End Function


        ''' <summary>
        ''' Reads any hive directly through Microsoft.Win32, without the configuration service. Here
        ''' sSubKey is a path below sRoot.
        ''' </summary>
        Public Function vntPublicQueryValue(sRoot As String, sSubKey As String, _
            sValue As String, Optional vntDefault As [Object] = Nothing) As Object _
            Implements _RegistryAccess.vntPublicQueryValue


            COMInteropHelper.HandleString(sRoot)
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sValue)
            COMInteropHelper.HandleOptional(vntDefault)

            Dim result As Object
            ' Every failure in this block returns vntDefault. This covers an unknown or Nothing
            ' root, a missing subkey (OpenSubKey returns Nothing and GetValue then throws), and
            ' missing access rights.
            Try
                ' OpenSubKey opens the key read-only.
                Using regKey As RegistryKey = SelectRegistryRoot(sRoot).OpenSubKey(sSubKey)
                    ' GetValue returns Nothing for a missing value. Otherwise its type follows the
                    ' registry kind: a DWORD comes back as Integer, a string as String, and a
                    ' multi-string as a String array.
                    result = regKey.GetValue(sValue)
                End Using
            Catch
                result = Nothing
            End Try

            If result Is Nothing Then
                Return vntDefault
            End If

            Return result

        End Function

        Private Shared Function SelectRegistryRoot(root As String) As RegistryKey
            ' Root names match without regard to case, so "hkey_current_user" works. Short forms
            ' such as "HKCU" are not accepted and throw ArgumentException.
            Select Case root.ToUpper(CultureInfo.InvariantCulture)
                Case "HKEY_CLASSES_ROOT"
                    Return Registry.ClassesRoot
                Case "HKEY_CURRENT_CONFIG"
                    Return Registry.CurrentConfig
                Case "HKEY_CURRENT_USER"
                    Return Registry.CurrentUser
                Case "HKEY_LOCAL_MACHINE"
                    Return Registry.LocalMachine
                Case "HKEY_PERFORMANCE_DATA"
                    Return Registry.PerformanceData
                Case "HKEY_USERS"
                    Return Registry.Users
            End Select

            Throw New ArgumentException("'root' entspricht keinem Registrykey!", "root")
        End Function

        ''' <summary>
        ''' True selects the machine-wide store, False the current user's.
        ''' </summary>
        Private Shared Function RealRegistryAccess(bAllUsers As Boolean) As IRegistryAccess
            If bAllUsers Then
                Return Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.LocalMachine
            Else
                Return Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.CurrentUser
            End If
        End Function

        ''' <summary>
        ''' Creates a VBA Collection containing the elements of an array.
        ''' </summary>
        Private Shared Function CreateVBACollectionFromArray(aStringValues As String()) As VBA.Collection
            Dim colResult As VBA.Collection
            ' Each call starts from a new, empty collection.
            colResult = VBACollectionHelper.NewVBACollection

            ' A Nothing array gives an empty collection rather than an error.
            If Not aStringValues Is Nothing Then

                ' Items are added without keys in array order, so VB6 index 1 holds array element
                ' 0.
                For nCounter As Integer = 0 To aStringValues.Length - 1
                    Dim strValue As Object = aStringValues(nCounter)
                    colResult.Add(strValue)
                Next

            End If

            Return colResult
        End Function

        ''' <summary>
        ''' Universal reserve function no. 71.
        ''' </summary>
        ''' <param name="vntParams">Not used.</param>
        ''' <returns>Meaningless. Should be interpreted as VOID.</returns>
        <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object _
            Implements _RegistryAccess.vntUniversal71

            Select Case lFunction
                Case Else
                    ' Every function number raises error 5. None is supported here.
                    Err.Raise(5, "OLSysIInterop71.RegistryAccess(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select

            Return Nothing

        End Function

    End Class

End Namespace
