' Lets COM callers set, read and check denied rights of a
' Renlarex.OfficeLine.Security.SecFormOption for users and groups. Every member forwards to the
' wrapped object. String arguments go through COMInteropHelper.HandleString first, while numbers
' and enums pass through unchanged. The check methods keep their COM names but are answered by the
' real object's IsDeniedForUser and IsDeniedForGroup.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    ''' <summary>
    ''' COM wrapper that forwards each member to a Renlarex.OfficeLine.Security.SecFormOption. The
    ''' Guid and ProgId must stay fixed for registered COM clients.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None), _
    Guid("2bb9dfd0-d4a2-4b7b-bc82-d701f9c0c4ac"), _
    ComDefaultInterface(GetType(OLSysIInterop80._SecFormOption)), _
    ProgId("OLSysIInterop80.SecFormOption") _
   > _
    Public Class SecFormOption

        Inherits OLSysIInterop80.SecFormOption

        ''' <summary>
        ''' The only state. The wrapper keeps no copy of any value.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecFormOption

        ''' <summary>
        ''' A public parameterless constructor lets COM create the object through its ProgId.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.SecFormOption
        End Sub

        ''' <summary>
        ''' Wraps an existing real object, for code inside this assembly only.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecFormOption)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormOption
            Get
                Return _realObject
            End Get
        End Property


        ''' <summary>
        ''' lDeniedRights is forwarded as an Integer with no masking against nMask in this wrapper.
        ''' </summary>
        Public Function bSetDeniedRights(ByVal nUserType As OLSysIInterop80.SecUserEnum, ByVal sUserName As String, ByVal lDeniedRights As Integer) As Boolean
            COMInteropHelper.HandleString(sUserName)
            Return _realObject.SetDeniedRights(nUserType, sUserName, lDeniedRights)
        End Function

        Public Function bUpdate() As Boolean
            Return _realObject.Update()
        End Function

        ''' <summary>
        ''' Despite its name, the Boolean is IsDeniedForUser's result for nDeniedRight and nManId,
        ''' passed through unchanged rather than computed by a separate validation.
        ''' </summary>
        Public Function bValidate(ByVal nManId As Short, ByVal nDeniedRight As OLSysIInterop80.enFieldOptions, ByVal sUserName As String) As Boolean
            COMInteropHelper.HandleString(sUserName)
            Return _realObject.IsDeniedForUser(nManId, nDeniedRight, sUserName)
        End Function

        ''' <summary>
        ''' Group counterpart of bValidate, answered by IsDeniedForGroup.
        ''' </summary>
        Public Function bValidateGroup(ByVal nManId As Short, ByVal nDeniedRight As OLSysIInterop80.enFieldOptions, ByVal sGroupName As String) As Boolean
            COMInteropHelper.HandleString(sGroupName)
            Return _realObject.IsDeniedForGroup(nManId, nDeniedRight, sGroupName)
        End Function

        ''' <summary>
        ''' Returns whatever GetDeniedRights reports for this user type and name, with no conversion
        ''' here.
        ''' </summary>
        Public Function lGetDeniedRights(ByVal nUserType As OLSysIInterop80.SecUserEnum, ByVal sUserName As String) As Integer
            COMInteropHelper.HandleString(sUserName)
            Return _realObject.GetDeniedRights(nUserType, sUserName)
        End Function

        ''' <summary>
        ''' A Short here, while SecOption exposes its mask as Integer, so COM callers pass a 16-bit
        ''' value.
        ''' </summary>
        Public Property nMask() As Short
            Get
                Return _realObject.Mask
            End Get
            Set(ByVal value As Short)
                _realObject.Mask = value
            End Set
        End Property

        Public Property sControlKey() As String
            Get
                Return _realObject.ControlKey
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.ControlKey = value
            End Set
        End Property

        Public Property sDescription() As String
            Get
                Return _realObject.Description
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Description = value
            End Set
        End Property

        ''' <summary>
        ''' Rejects every function number with error 5, naming this class as the source. Debug
        ''' builds assert first.
        ''' </summary>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object
            Dim lngFunction As Integer = lFunction

            Debug.Assert(False, "Error: Messages should be implemented in this section.")

            Err.Raise(5, _
                      "OLSysIInterop80.SecFormOption(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
