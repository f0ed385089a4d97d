' Provides password and user-name helpers for COM by calling shared MainDevice methods. The class
' holds no fields and wraps no real object, so every instance behaves the same. Each string
' argument passes through COMInteropHelper before the call.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Config.Provider
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Data.Devices.Global
Imports Renlarex.OfficeLine.Data.Devices.Main
Imports Renlarex.OfficeLine.Data.Devices.Security
Imports Renlarex.OfficeLine.Data.Internal
Imports Renlarex.OfficeLine.Data.Main
Imports Renlarex.OfficeLine.Data.Translation
Imports Renlarex.OfficeLine.Security
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Utilities

Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Data.Devices.Application
Imports Renlarex.Core.Tools

Namespace Interop70
<ClassInterface(ClassInterfaceType.None), _
 ComDefaultInterface(GetType(OLSysIInterop70._SecMethods)), _
 ProgId("OLSysIInterop70.SecMethods"), _
 Guid("224555a4-273a-4421-ab0e-5074e2e2238a")> _
Public Class SecMethods
    Implements OLSysIInterop70.SecMethods



    ''' <summary>
    ''' Returns TrySetUserPassword's Boolean to the caller. gSetUserPWD below takes the same
    ''' arguments in the same order but calls SetUserPassword and returns nothing.
    ''' </summary>
    Public Function gbTrySetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String) As Boolean Implements OLSysIInterop70.SecMethods.gbTrySetUserPWD
        COMInteropHelper.HandleString(sDataSourceName)
        COMInteropHelper.HandleString(sUser)
        COMInteropHelper.HandleString(sPwdOld)
        COMInteropHelper.HandleString(sPwdNew)
        Return MainDevice.TrySetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)
    End Function

    Public Sub gSetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String) Implements OLSysIInterop70.SecMethods.gSetUserPWD
        COMInteropHelper.HandleString(sDataSourceName)
        COMInteropHelper.HandleString(sUser)
        COMInteropHelper.HandleString(sPwdOld)
        COMInteropHelper.HandleString(sPwdNew)
        MainDevice.SetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)
    End Sub

    ''' <summary>
    ''' Returns the name that MainDevice.GetInternalUserName gives for sUser.
    ''' </summary>
    Public Function gsOLUserName(ByVal sUser As String) As String Implements OLSysIInterop70.SecMethods.gsOLUserName
        COMInteropHelper.HandleString(sUser)
        Return MainDevice.GetInternalUserName(sUser)
    End Function
    ''' <summary>
    ''' No functions are defined, so any number raises error 5. The number is formatted with
    ''' ToString, so -3 appears as "-3".
    ''' </summary>
    Public Function vntUniversal70(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop70.SecMethods.vntUniversal70


        Select Case nFunction

            Case Else
                Err.Raise(5, "OLSysIInterop70.SecMethods(vntUniversal)", "Nicht unterstützte Funktion " & nFunction.ToString() & "!")
                Return Nothing
        End Select
    End Function

End Class
End Namespace
