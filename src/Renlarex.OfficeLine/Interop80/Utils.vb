' Serves COM clients with helper calls: reading an assembly's resource strings into a Dictionary
' wrapper, resolving the validated user language for an application and device, and reporting the
' database revision. Each string argument goes through COMInteropHelper.HandleString before it is
' used.
Imports Renlarex.Core.Resources
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports System.Runtime.InteropServices
Imports OLSysIInterop80

Namespace Interop80
    <ClassInterface(ClassInterfaceType.None), ProgId("OLSysIInterop80.Utils"), ComDefaultInterface(GetType(_Utils))>
    <Guid("ced7b2e7-18e8-4d82-9a76-fe6a8bf4e6e7")>
    Public Class Utils
        Implements OLSysIInterop80.Utils

        Public Function GetAssemblyResources(assemblyFullPath As String) As OLSysIInterop80.Dictionary _
            Implements _Utils.GetAssemblyResources

            COMInteropHelper.HandleString(assemblyFullPath)
            ' The resource strings come back as a string-to-string dictionary, which the
            ' Dictionary wrapper copies into name/value items.
            Dim stringDictionary = ResourceHelpers.GetAssemblyResourceStrings(assemblyFullPath)
            Return New Interop80.Dictionary(stringDictionary)
        End Function

        Public Function GetUserLanguage(sAppName As String, sAppDevice As String, ByRef bInvalidLicense As Boolean) _
            As String Implements _Utils.GetUserLanguage

            COMInteropHelper.HandleString(sAppName)
            COMInteropHelper.HandleString(sAppDevice)
            ' The application name is first turned into an ApplicationToken, and bInvalidLicense
            ' is handed to the configuration service as it stands.
            Return Renlarex.Settings.OfficeLine.ConfigurationService.GetValidatedUserLanguage(
                ApplicationToken.FromName(sAppName), sAppDevice, bInvalidLicense)
        End Function

        Public Function GetDatabaseRevision() As Integer Implements _Utils.GetDatabaseRevision
            ' No database is queried; the value comes from CommonConstants.
            Return CommonConstants.DatabaseRevision
        End Function

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object _
            Implements _Utils.vntUniversal80
            ' Always raises error 5.
            Err.Raise(5, "OLSysIInterop80.Utils(vntUniversal)", "Nicht unterstützte Funktion " & lFunction & "!")
            Return Nothing
        End Function


    End Class
End Namespace
