' Lets COM callers set, read and check the rights of a Renlarex.OfficeLine.Security.SecOption for
' users and groups. Every member forwards to the wrapped object. Strings pass through
' COMInteropHelper.HandleString, while rights values, the mask and enums pass unchanged.
' Validation results come directly from the real object's ValidateUser and ValidateGroup.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    ''' <summary>
    ''' COM wrapper that forwards each member to a Renlarex.OfficeLine.Security.SecOption. The Guid
    ''' and ProgId must stay fixed for registered COM clients.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None), _
    Guid("32aa5ff7-aa11-47ac-bd70-d8f588c88ec1"), _
    ComDefaultInterface(GetType(OLSysIInterop80._SecOption)), _
    ProgId("OLSysIInterop80.SecOption") _
   > _
    Public Class SecOption

        Inherits OLSysIInterop80.SecOption

        ''' <summary>
        ''' The only state. The wrapper keeps no copy of any value.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecOption

        ''' <summary>
        ''' A public parameterless constructor lets COM create the object through its ProgId.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.SecOption
        End Sub

        ''' <summary>
        ''' Wraps an existing real object, for code inside this assembly only.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecOption)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecOption
            Get
                Return _realObject
            End Get
        End Property


        ''' <summary>
        ''' lRights goes to SetRights as given, and the Boolean is the real object's result.
        ''' </summary>
        Public Function bSetRights(ByVal nUserType As OLSysIInterop80.SecUserEnum, ByVal sUserName As String, ByVal lRights As Integer) As Boolean
            COMInteropHelper.HandleString(sUserName)
            Return _realObject.SetRights(nUserType, sUserName, lRights)
        End Function

        Public Function bUpdate() As Boolean
            Return _realObject.Update()
        End Function

        ''' <summary>
        ''' Checks right nRight for sUser under nManId through ValidateUser and returns its answer
        ''' unchanged.
        ''' </summary>
        Public Function bValidate(ByVal nManId As Short, ByVal nRight As OLSysIInterop80.SecRightsEnum, ByVal sUser As String) As Boolean
            COMInteropHelper.HandleString(sUser)
            Return _realObject.ValidateUser(nManId, nRight, sUser)
        End Function

        ''' <summary>
        ''' Group counterpart of bValidate, answered by ValidateGroup.
        ''' </summary>
        Public Function bValidateGroup(ByVal nManId As Short, ByVal nRight As OLSysIInterop80.SecRightsEnum, ByVal sGroup As String) As Boolean
            COMInteropHelper.HandleString(sGroup)
            Return _realObject.ValidateGroup(nManId, nRight, sGroup)
        End Function

        Public Function lGetRights(ByVal nUserType As OLSysIInterop80.SecUserEnum, ByVal sUserName As String) As Integer
            COMInteropHelper.HandleString(sUserName)
            Return _realObject.GetRights(nUserType, sUserName)
        End Function

        ''' <summary>
        ''' An Integer here, while SecFormOption exposes its mask as Short.
        ''' </summary>
        Public Property nMask() As Integer
            Get
                Return _realObject.Mask
            End Get
            Set(ByVal value As Integer)
                _realObject.Mask = value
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
        ''' sName reads and writes the real object's Name.
        ''' </summary>
        Public Property sName() As String
            Get
                Return _realObject.Name
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Name = value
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
                      "OLSysIInterop80.SecOption(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
