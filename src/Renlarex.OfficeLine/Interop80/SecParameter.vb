' Exposes a Renlarex.OfficeLine.Security.SecParameter to COM. Its id, operator, user type, user
' name and two value slots are read and written directly on the wrapped object. Only the sUserName
' setter passes through COMInteropHelper.HandleString. vntValue1 and vntValue2 are Object, and
' this wrapper does no conversion on them.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    ''' <summary>
    ''' COM wrapper that forwards each member to a Renlarex.OfficeLine.Security.SecParameter. The
    ''' Guid and ProgId must stay fixed for registered COM clients.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.None), _
    Guid("82c22c89-0db6-47bf-a6d8-4ae24f2558c9"), _
    ComDefaultInterface(GetType(OLSysIInterop80._SecParameter)), _
    ProgId("OLSysIInterop80.SecParameter") _
   > _
    Public Class SecParameter
        Inherits OLSysIInterop80.SecParameter

        ''' <summary>
        ''' The only state. Each property goes through this reference.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecParameter

        ''' <summary>
        ''' A public parameterless constructor lets COM create the object through its ProgId.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.SecParameter
        End Sub

        ''' <summary>
        ''' Wraps an existing real object, for code inside this assembly only.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecParameter)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecParameter
            Get
                Return _realObject
            End Get
        End Property


        Public Property lId() As Integer
            Get
                Return _realObject.Id
            End Get
            Set(ByVal value As Integer)
                _realObject.Id = value
            End Set
        End Property

        ''' <summary>
        ''' The OLSysIInterop80 operator value is handed to Operator unchanged.
        ''' </summary>
        Public Property nOperator() As OLSysIInterop80.SecOperatorsEnum
            Get
                Return _realObject.Operator
            End Get
            Set(ByVal value As OLSysIInterop80.SecOperatorsEnum)
                _realObject.Operator = value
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
                _realObject.UserName = value
            End Set
        End Property

        ''' <summary>
        ''' Whatever Object a COM caller passes, Nothing included, goes to Value1 with no conversion
        ''' here.
        ''' </summary>
        Public Property vntValue1() As Object
            Get
                Return _realObject.Value1
            End Get
            Set(ByVal value As Object)
                _realObject.Value1 = value
            End Set
        End Property

        ''' <summary>
        ''' Same handling as vntValue1, for Value2.
        ''' </summary>
        Public Property vntValue2() As Object
            Get
                Return _realObject.Value2
            End Get
            Set(ByVal value As Object)
                _realObject.Value2 = value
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
                      "OLSysIInterop80.SecParameter(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
