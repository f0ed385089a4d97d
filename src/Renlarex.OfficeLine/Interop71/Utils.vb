' Exposes two lookup helpers and a reserve dispatcher to COM callers. GetAssemblyResources wraps
' an assembly's resource strings in the interop Dictionary, and GetUserLanguage returns the
' validated user language for an application. Function code 1 of vntUniversal71 returns the
' database revision. Each incoming string passes through COMInteropHelper.HandleString before it
' is used.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.[Shared]
Imports Renlarex.OfficeLine.[Shared].Resources

Namespace Interop71

    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop71.Utils")>
    <ComDefaultInterface(GetType(OLSysIInterop71._Utils))>
    <Guid("0c0cc40c-3be3-48b8-847e-30e2e980ebe5")>
    Public Class Utils
        Implements OLSysIInterop71.Utils

        Public Function GetAssemblyResources(assemblyFullPath As String) As OLSysIInterop71.Dictionary _
            Implements OLSysIInterop71._Utils.GetAssemblyResources

            COMInteropHelper.HandleString(assemblyFullPath)
            ' The Dictionary constructor copies every key/value pair into its own DictionaryItem,
            ' so the result does not share entries with the returned source dictionary.
            Return New Dictionary(ResourceHelpers.GetAssemblyResourceStrings(assemblyFullPath))
        End Function

        Public Function GetUserLanguage(sAppName As String, sAppDevice As String, ByRef bInvalidLicense As Boolean) As String _
            Implements OLSysIInterop71._Utils.GetUserLanguage

            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sAppDevice)
            ' The application name is first turned into an ApplicationToken, and bInvalidLicense
            ' is ByRef so the validation outcome reaches the COM caller through it.
            Return Renlarex.Settings.OfficeLine.ConfigurationService.GetValidatedUserLanguage(ApplicationToken.FromName(sAppName), sAppDevice, bInvalidLicense)
        End Function

        <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object _
            Implements OLSysIInterop71._Utils.vntUniversal71

            ' Code 1 returns CommonConstants.DatabaseRevision; any other code raises VB error 5,
            ' which throws, so the final Return Nothing is not reached at run time.
            Select Case lFunction
                Case 1
                    Return CommonConstants.DatabaseRevision
                Case Else
                    Err.Raise(5, "OLSysIInterop71.Utils(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select

            Return Nothing

        End Function

    End Class

End Namespace
