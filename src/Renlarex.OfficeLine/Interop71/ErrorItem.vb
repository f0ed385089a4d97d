' Exposes an application-state entry to COM clients as an ErrorItem by wrapping the
' [Shared].ApplicationStateInfoItem passed to the constructor. Every COM property reads from or
' writes to that wrapped item at call time, and nothing is cached here. String setters hand the
' incoming value to COMInteropHelper.HandleString before storing it. .NET code gets the wrapped
' item back through GetRealObject, which COM cannot see.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Imports Renlarex.Core.Tools

Namespace Interop71
#Region " ErrorItem "

    ''' <summary>
    ''' ClassInterfaceType.None together with ComDefaultInterface means COM clients see only the
    ''' _ErrorItem interface rather than a generated class interface. The Guid and ProgId are the
    ''' registered identity, so changing either breaks clients bound to them.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop71.ErrorItem")> _
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
    <System.Runtime.InteropServices.Guid("d3d490fe-be5f-4750-a4da-710dc030610d")> _
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._ErrorItem))> _
    Public Class ErrorItem
        Implements OLSysIInterop71.ErrorItem


        Private _realErrorItem As [Shared].ApplicationStateInfoItem

        ''' <summary>
        ''' No null check is made here: passing Nothing succeeds, but every property access
        ''' afterwards throws a NullReferenceException.
        ''' </summary>
        Public Sub New(realErrorItem As [Shared].ApplicationStateInfoItem)
            MyBase.New()
            _realErrorItem = realErrorItem
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As [Shared].ApplicationStateInfoItem
            Get
                Return _realErrorItem
            End Get
        End Property

        Public ReadOnly Property bWarning() As Boolean Implements OLSysIInterop71.ErrorItem.bWarning
            Get
                ' Only the Warning severity gives True; every other severity value gives False.
                Return (_realErrorItem.Severity = [Shared].ApplicationStateSeverity.Warning)
            End Get
        End Property

        Public Property lNumber() As Integer Implements OLSysIInterop71.ErrorItem.lNumber
            Get
                Return _realErrorItem.Number
            End Get
            Set(Value As Integer)
                _realErrorItem.Number = Value
            End Set
        End Property

        Public Property sDescription() As String Implements OLSysIInterop71.ErrorItem.sDescription
            Get
                Return _realErrorItem.Description
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realErrorItem.Description = Value
            End Set
        End Property

        Public Property sSource() As String Implements OLSysIInterop71.ErrorItem.sSource
            Get
                Return _realErrorItem.Source
            End Get
            Set(Value As String)
                COMInteropHelper.HandleString(Value)
                _realErrorItem.Source = Value
            End Set
        End Property

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71.ErrorItem.vntUniversal71
            Select Case lFunction
                Case Else
                    ' Every lFunction value falls into Case Else, so each call raises VB error 5
                    ' (invalid procedure call or argument) with the function number in the
                    ' message.
                    Err.Raise(5, "OLSysIInterop71.ErrorItem(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select

            Return Nothing
        End Function

    End Class

#End Region
End Namespace
