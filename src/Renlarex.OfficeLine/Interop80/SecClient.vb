' Lets COM callers read and change a Renlarex.OfficeLine.Security.SecClient through the
' OLSysIInterop80.SecClient interface. The wrapper keeps no values of its own. Every property
' reads or writes the wrapped object directly, and bRefresh and bUpdate simply hand back that
' object's results.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    ''' <summary>
    ''' COM wrapper that forwards each member to a Renlarex.OfficeLine.Security.SecClient.
    ''' Registered COM clients bind to the Guid and ProgId, so changing either breaks existing
    ''' callers.
    ''' </summary>
    <
        ClassInterface(ClassInterfaceType.None), _
        Guid("e0f0ac3f-b029-443c-bffc-f3c98883872a"), _
        ComDefaultInterface(GetType(OLSysIInterop80._SecClient)), _
        ProgId("OLSysIInterop80.SecClient") _
    > _
    Public Class SecClient
        Inherits OLSysIInterop80.SecClient

        ''' <summary>
        ''' The only state. Every member reads or writes through this reference.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecClient

        ''' <summary>
        ''' A public parameterless constructor lets COM create the object through its ProgId,
        ''' starting with a fresh real object.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.SecClient
        End Sub

        ''' <summary>
        ''' Wraps an existing real object, for code inside this assembly only.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecClient)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM, so only .NET code can unwrap the object.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecClient
            Get
                Return _realObject
            End Get
        End Property


        ''' <summary>
        ''' No exception handling here, so a failure in Refresh reaches the COM caller as an error.
        ''' </summary>
        Public Function bRefresh() As Boolean
            Return _realObject.Refresh()
        End Function

        ''' <summary>
        ''' As with bRefresh, the Boolean from Update is returned unchanged and failures propagate.
        ''' </summary>
        Public Function bUpdate() As Boolean
            Return _realObject.Update()
        End Function

        ''' <summary>
        ''' nManID maps to MandantId, and the Short passes on without range checks.
        ''' </summary>
        Public Property nManID() As Short
            Get
                Return _realObject.MandantId
            End Get
            Set(ByVal value As Short)
                _realObject.MandantId = value
            End Set
        End Property

        Public Property nRight() As OLSysIInterop80.SecClientEnum
            Get
                Return _realObject.Right
            End Get
            Set(ByVal value As OLSysIInterop80.SecClientEnum)
                _realObject.Right = value
            End Set
        End Property

        Public Property nUserType() As OLSysIInterop80.SecUserEnum
            Get
                Return _realObject.UserType
            End Get
            Set(ByVal value As OLSysIInterop80.SecUserEnum)
                _realObject.UserType = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only: the key comes from the real object and cannot be set from COM.
        ''' </summary>
        Public ReadOnly Property sKey() As String
            Get
                Return _realObject.Key
            End Get
        End Property

        Public Property sUserName() As String
            Get
                Return _realObject.UserName
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                COMInteropHelper.HandleString(value)
                _realObject.UserName = value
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
                      "OLSysIInterop80.SecClient(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
