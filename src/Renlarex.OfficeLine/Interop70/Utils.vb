' Gives COM clients two services from .NET: loading an assembly's resource strings as a
' Dictionary, and resolving the user's language for an application. String arguments pass through
' COMInteropHelper.HandleString before use. vntUniversal70 answers a single numeric function id
' with the database revision constant.
Imports System.Runtime.InteropServices
Imports OLSysIInterop70
Imports Renlarex.OfficeLine.Shared.Resources
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Interop70

Namespace Interop70


<ClassInterface(ClassInterfaceType.None), _
    ProgId("OLSysIInterop70.Utils"), _
    ComDefaultInterface(GetType(OLSysIInterop70._Utils)), _
    Guid("7fb3323c-d9e2-43f4-9e8e-9183d04d08e9")> _
Public Class Utils
    Implements OLSysIInterop70.Utils

    Public Function GetAssemblyResources(ByVal assemblyFullPath As String) As OLSysIInterop70.Dictionary Implements OLSysIInterop70._Utils.GetAssemblyResources
        COMInteropHelper.HandleString(assemblyFullPath)

        Dim dict As System.Collections.Generic.Dictionary(Of String, String) = ResourceHelpers.GetAssemblyResourceStrings(assemblyFullPath)
        ' The resource strings are copied into DictionaryItem wrappers here, so the returned
        ' object is independent of the helper's dictionary.
        Return New Dictionary(dict)
    End Function

    Public Function GetUserLanguage(ByVal sAppName As String, ByVal sAppDevice As String, ByRef bInvalidLicense As Boolean) As String Implements OLSysIInterop70._Utils.GetUserLanguage
        COMInteropHelper.HandleString(sAppName)
        COMInteropHelper.HandleString(sAppDevice)

        ' The application name is turned into an ApplicationToken first. bInvalidLicense is ByRef,
        ' so whatever value the configuration service leaves in it reaches the COM caller.
        Return Renlarex.Settings.OfficeLine.ConfigurationService.GetValidatedUserLanguage( _
            ApplicationToken.FromName(sAppName), sAppDevice, bInvalidLicense)
    End Function

#Disable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70._Utils.vntUniversal70
        Select Case lngFunction
            ' This is the only supported id; any other id falls through to error 5.
            Case VariableId.DatabaseRevision
                Return CommonConstants.DatabaseRevision
            Case Else
                Err.Raise(5, "OLSysIInterop70.Utils(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function
#Enable Warning BC42105 ' Funktionen können keine Werte zurückgeben, da nicht alle Codepfade einen Wert zurückgeben.

End Class
End Namespace
