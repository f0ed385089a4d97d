' Read-only COM view of a shared input mask. It exposes the mask text, the lower and upper bounds,
' presets and shortcuts, and forwards formatting and preset-length evaluation to the wrapped mask.
' String inputs pass through COMInteropHelper.HandleString first. The Friend constructor means
' that only code in this assembly creates instances around an existing mask.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared
Imports SharedInputMask = Renlarex.OfficeLine.Shared.InputMask
Namespace Interop71
    <ComDefaultInterface(GetType(OLSysIInterop71._InputMask))>
<ClassInterface(ClassInterfaceType.None)> <Guid("ff37e2f2-fdfd-432e-995f-fb11a9c41fa6")>
<ProgId("OLSysIInterop71.InputMask")>
Public Class InputMask
        Implements OLSysIInterop71.InputMask


        ''' <summary>
        ''' The wrapped mask; all properties read it directly, and nothing in this class changes it
        ''' after construction.
        ''' </summary>
        Private _realInputMask As SharedInputMask

        Friend Sub New(ByVal realInputMask As SharedInputMask)
            _realInputMask = realInputMask
        End Sub

        <ComVisible(False)>
        ReadOnly Property [GetRealObject] As SharedInputMask
            Get
                Return _realInputMask
            End Get
        End Property

        Function nEvalPresetLen(ByVal sKey As String) As Short Implements OLSysIInterop71._InputMask.nEvalPresetLen
            COMInteropHelper.HandleString(sKey)
            ' The key is handled before GetPresetLength computes the length, and the result is
            ' returned as a Short.
            Return _realInputMask.GetPresetLength(sKey)
        End Function

        ''' <summary>
        ''' bPartial is forwarded by value; bValid is ByRef and handed straight to Format, so the
        ''' COM caller sees whatever Format writes to it if Format also takes it by reference.
        ''' </summary>
        Function sFormat(ByVal sExp As String, Optional bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String Implements OLSysIInterop71._InputMask.sFormat
            COMInteropHelper.HandleString(sExp)
            Return _realInputMask.Format(sExp, bPartial, bValid)
        End Function

        ReadOnly Property sLwb As String Implements OLSysIInterop71._InputMask.sLwb
            Get
                ' Returns the bounds and texts exactly as the wrapped mask provides them, with no
                ' conversion.
                Return _realInputMask.Lowerbound
            End Get
        End Property

        ReadOnly Property sMask As String Implements OLSysIInterop71._InputMask.sMask
            Get
                Return _realInputMask.Mask
            End Get
        End Property

        ReadOnly Property sPresets As String Implements OLSysIInterop71._InputMask.sPresets
            Get
                Return _realInputMask.Presets
            End Get
        End Property

        ReadOnly Property sShortcuts As String Implements OLSysIInterop71._InputMask.sShortcuts
            Get
                Return _realInputMask.Shortcuts
            End Get
        End Property

        ReadOnly Property sUpb As String Implements OLSysIInterop71._InputMask.sUpb
            Get
                Return _realInputMask.Upperbound
            End Get
        End Property

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._InputMask.vntUniversal71
            ' Only Case Else exists, so every function code raises error 5 and vntParams is never
            ' used.
            Select Case lFunction
                Case Else
                    Err.Raise(Number:=5, Source:="OLSysIInterop71.InputMask(vntUniversal)", Description:="Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
