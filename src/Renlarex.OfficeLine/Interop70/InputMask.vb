' Exposes a shared-layer input mask to COM clients as OLSysIInterop70.InputMask. String inputs go
' through HandleString before they reach GetPresetLength or Format. The mask's bounds, presets and
' shortcuts are returned as read-only strings taken directly from the wrapped object on each read.
' Only code in this assembly can construct an instance, and GetRealObject lets .NET code reach the
' wrapped mask.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Tools
Imports Renlarex.OfficeLine.Interop70
Imports Renlarex.OfficeLine.Shared
Imports System.Runtime.InteropServices
Imports OLSysIInterop70

Namespace Interop70
<ClassInterface(ClassInterfaceType.None), Guid("5639ac99-ae80-408e-8c39-9f5f2c358646"), ProgId("OLSysIInterop70.InputMask"), ComDefaultInterface(GetType(_InputMask))>
Public Class InputMask
    Implements OLSysIInterop70.InputMask

    Private _realInputMask As Renlarex.OfficeLine.Shared.InputMask

    Friend Sub New(ByVal realInputMask As Renlarex.OfficeLine.Shared.InputMask)
        _realInputMask = realInputMask
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
     Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Shared.InputMask
        Get
            Return _realInputMask
        End Get
    End Property

    ''' <summary>
    ''' The key goes through HandleString before the preset length is looked up on the wrapped mask.
    ''' </summary>
    Public Function nEvalPresetLen(ByVal sKey As String) As Short Implements _InputMask.nEvalPresetLen
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sKey)
        Return _realInputMask.GetPresetLength(sKey)
    End Function

    ''' <summary>
    ''' bValid is declared ByRef, so a COM caller supplies a variable, and that variable is
    ''' forwarded to Format along with the processed expression. bPartial and bValid default to
    ''' False when they are omitted.
    ''' </summary>
    Public Function sFormat(ByVal sExp As String, Optional ByVal bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String Implements _InputMask.sFormat
        Call Renlarex.Core.Tools.COMInteropHelper.HandleString(sExp)
        Return _realInputMask.Format(sExp, bPartial, bValid)
    End Function

    ''' <summary>
    ''' sLwb and sUpb map to Lowerbound and Upperbound on the wrapped mask. None of these read-only
    ''' properties stores a value of its own.
    ''' </summary>
    Public ReadOnly Property sLwb() As String Implements _InputMask.sLwb
        Get
            Return _realInputMask.Lowerbound
        End Get
    End Property

    Public ReadOnly Property sMask() As String Implements _InputMask.sMask
        Get
            Return _realInputMask.Mask
        End Get
    End Property

    Public ReadOnly Property sPresets() As String Implements _InputMask.sPresets
        Get
            Return _realInputMask.Presets
        End Get
    End Property

    Public ReadOnly Property sShortcuts() As String Implements _InputMask.sShortcuts
        Get
            Return _realInputMask.Shortcuts
        End Get
    End Property

    Public ReadOnly Property sUpb() As String Implements _InputMask.sUpb
        Get
            Return _realInputMask.Upperbound
        End Get
    End Property

    ''' <summary>
    ''' Only Case Else exists, so any function number raises error 5.
    ''' </summary>
    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements _InputMask.vntUniversal70
        Select Case lngFunction
            Case Else
                Call Err.Raise(5, _
                    "OLSysIInterop70.InputMask(vntUniversal)", _
                    "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
        End Select
    End Function

End Class
End Namespace
