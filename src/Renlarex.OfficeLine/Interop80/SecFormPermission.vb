' Wraps a Renlarex.OfficeLine.Security.SecFormPermission for COM, forwarding its text properties
' and bUpdate. It also exposes the form options as a cached SecFormOptions wrapper. The class has
' no public parameterless constructor, so COM clients cannot create it. Instances come only from
' code in this assembly through the Friend constructor.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    <
        ClassInterface(ClassInterfaceType.None), _
        Guid("70834298-1a38-4be4-87ed-4a397a54846c"), _
        ComDefaultInterface(GetType(OLSysIInterop80._SecFormPermission)), _
        ProgId("OLSysIInterop80.SecFormPermission") _
    > _
    Partial Public Class SecFormPermission
        Inherits OLSysIInterop80.SecFormPermission

        ''' <summary>
        ''' Every member reads or writes through this reference. The wrapper holds nothing else
        ''' besides the cached options wrapper.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecFormPermission

        ''' <summary>
        ''' The only constructor, reachable from inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecFormPermission)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecFormPermission
            Get
                Return _realObject
            End Get
        End Property


        Public Function bUpdate() As Boolean
            Return _realObject.Update()
        End Function

        ''' <summary>
        ''' Built on first read and then reused, so COM callers get the same collection object each
        ''' time. The cache is cleared whenever FormOptions is Nothing, and the next non-Nothing
        ''' read builds a fresh wrapper.
        ''' </summary>
        Public ReadOnly Property oFormOptions() As OLSysIInterop80.SecFormOptions
            Get
                If _realObject.FormOptions Is Nothing Then

                    _externalFormOptions = Nothing
                    Return Nothing
                Else


                    If _externalFormOptions Is Nothing Then

                        _externalFormOptions = New SecFormOptions(_realObject.FormOptions)
                    End If
                    Return _externalFormOptions
                End If
            End Get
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

        Public Property sFormName() As String
            Get
                Return _realObject.FormName
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.FormName = value
            End Set
        End Property

        ''' <summary>
        ''' sGroup maps to the real object's Family property.
        ''' </summary>
        Public Property sGroup() As String
            Get
                Return _realObject.Family
            End Get
            Set(ByVal value As String)
                COMInteropHelper.HandleString(value)
                _realObject.Family = value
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
                      "OLSysIInterop80.SecFormPermission(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
