' Wraps a Renlarex.OfficeLine.Security.SecPermission for COM, forwarding its name, description,
' family and bUpdate. It exposes the options and rules as wrapper collections. Each wrapper is
' built on first read and cached. It is dropped when the real collection is Nothing, so a later
' read over a non-Nothing collection builds a fresh one.
Imports Microsoft.VisualBasic
Imports System

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.DBSecurity

Namespace Interop80

    <
         ClassInterface(ClassInterfaceType.None), _
         Guid("3c2cf1d4-3f84-4207-8978-b449d7960f3c"), _
         ComDefaultInterface(GetType(OLSysIInterop80._SecPermission)), _
         ProgId("OLSysIInterop80.SecPermission") _
    > _
    Partial Public Class SecPermission
        Inherits OLSysIInterop80.SecPermission

        ''' <summary>
        ''' Every member forwards to this Renlarex.OfficeLine.Security.SecPermission. The public
        ''' constructor creates a new one, and the Friend constructor wraps an existing one.
        ''' </summary>
        Private _realObject As Renlarex.OfficeLine.Security.SecPermission

        ''' <summary>
        ''' Being public and parameterless lets COM create the object through its ProgId.
        ''' </summary>
        Public Sub New()
            Me._realObject = New Renlarex.OfficeLine.Security.SecPermission
        End Sub

        ''' <summary>
        ''' Reachable only from code inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal realObject As Renlarex.OfficeLine.Security.SecPermission)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Hidden from COM. .NET code uses it to unwrap.
        ''' </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Security.SecPermission
            Get
                Return _realObject
            End Get
        End Property


        ''' <summary>
        ''' Returns Update's Boolean unchanged. Failures propagate to the COM caller.
        ''' </summary>
        Public Function bUpdate() As Boolean
            Return _realObject.Update()
        End Function


        ''' <summary>
        ''' One SecOptions wrapper per non-Nothing Options, reused across reads so COM callers keep
        ''' getting the same object.
        ''' </summary>
        Public ReadOnly Property oOptions() As OLSysIInterop80.SecOptions
            Get
                If _realObject.Options Is Nothing Then

                    ' Clearing here stops a wrapper built over an earlier collection from being
                    ' returned after Options has been Nothing.
                    _externalOptions = Nothing
                    Return Nothing
                Else


                    If _externalOptions Is Nothing Then

                        _externalOptions = New SecOptions(_realObject.Options)
                    End If
                    Return _externalOptions
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as oOptions, applied to Rules.
        ''' </summary>
        Public ReadOnly Property oRules() As OLSysIInterop80.SecRules
            Get
                If _realObject.Rules Is Nothing Then

                    _externalRules = Nothing
                    Return Nothing
                Else


                    If _externalRules Is Nothing Then

                        _externalRules = New SecRules(_realObject.Rules)
                    End If
                    Return _externalRules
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
                      "OLSysIInterop80.SecPermission(vntUniversal)", _
                      "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            Return Nothing
        End Function

    End Class

End Namespace
