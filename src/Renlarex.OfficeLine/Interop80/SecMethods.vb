' Gives COM callers password and user-name helpers that keep no state of their own. Each method
' passes string arguments through COMInteropHelper.HandleString and then calls MainDevice or
' DatabaseUserHelper. The class declares no constructor, so Visual Basic supplies a public
' parameterless one and COM can create it by ProgId.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Renlarex.Core.Tools
Imports ADODB
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    ''' <summary>
    ''' Unlike the other wrappers here, it holds no real object. Each call goes straight to the
    ''' shared helpers.
    ''' </summary>
    <
    ClassInterface(ClassInterfaceType.None), _
    Guid("08819afc-9388-4af0-8ab7-cdd7ed8d8377"), _
    ComDefaultInterface(GetType(OLSysIInterop80._SecMethods)), _
    ProgId("OLSysIInterop80.SecMethods") _
   > _
    Public Class SecMethods
        Inherits OLSysIInterop80.SecMethods

        ''' <summary>
        ''' Hands back TrySetUserPassword's Boolean. gSetUserPWD returns nothing, so failures there
        ''' can only reach COM as errors raised by SetUserPassword.
        ''' </summary>
        Public Function gbTrySetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String) As Boolean
            COMInteropHelper.HandleString(sDataSourceName)
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sPwdOld)
            COMInteropHelper.HandleString(sPwdNew)
            Return MainDevice.TrySetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)
        End Function

        Public Sub gSetUserPWD(ByVal sDataSourceName As String, ByVal sUser As String, ByVal sPwdOld As String, ByVal sPwdNew As String)
            COMInteropHelper.HandleString(sDataSourceName)
            COMInteropHelper.HandleString(sUser)
            COMInteropHelper.HandleString(sPwdOld)
            COMInteropHelper.HandleString(sPwdNew)
            MainDevice.SetUserPassword(sDataSourceName, sUser, sPwdOld, sPwdNew)
        End Sub

        ''' <summary>
        ''' Returns the name GetInternalUserName produces for sUser.
        ''' </summary>
        Public Function gsOLUserName(ByVal sUser As String) As String
            COMInteropHelper.HandleString(sUser)
            Return MainDevice.GetInternalUserName(sUser)
        End Function


        ''' <summary>
        ''' The check is made by DatabaseUserHelper against the named source configuration.
        ''' </summary>
        Public Function bIsDefaultUserName(ByVal sUsername As String, ByVal sSourceConfigurationName As String) As Boolean
            COMInteropHelper.HandleString(sUsername)
            Return DatabaseUserHelper.IsDefaultUserName(sUsername, sSourceConfigurationName)
        End Function

        ''' <summary>
        ''' The answer comes from MainDevice.IsDefaultUserValid for the given data source name.
        ''' </summary>
        Public Function bIsDefaultUserValid(ByVal sDatasourceName As String) As Boolean
            COMInteropHelper.HandleString(sDatasourceName)
            Return MainDevice.IsDefaultUserValid(sDatasourceName)
        End Function

        ''' <summary>
        ''' Rejects every function number with error 5, naming this class as the source. Debug
        ''' builds assert first.
        ''' </summary>
        Public Function vntUniversal80(ByVal nFunction As Integer, ByRef vntParams As System.Array) As Object
            Dim lngFunction As Integer = nFunction

            Debug.Assert(False, "Error: Messages should be implemented in this section.")

            Err.Raise(5, _
                      "OLSysIInterop80.SecMethods(vntUniversal)", _
                      "Nicht unterstützte Funktion " + nFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
