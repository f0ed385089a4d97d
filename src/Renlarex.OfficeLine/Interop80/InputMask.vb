' Lets COM clients use a shared InputMask through the _InputMask interface. The read-only
' properties hand back the mask text, presets, shortcuts and the lower and upper bounds as the
' wrapped object reports them. The two functions pass their string argument through the interop
' helper and then delegate. No state is kept beyond the wrapped reference set in the constructor.
Imports Renlarex.Core

Namespace Interop80
    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._InputMask)), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), _
    System.Runtime.InteropServices.Guid("bb8ded99-98b8-41ac-a5df-6631d79954e8"), System.Runtime.InteropServices.ProgId("OLSysIInterop80.InputMask")> _
    Public Class InputMask
        Implements OLSysIInterop80.InputMask

        ''' <summary>
        ''' Set once in the constructor and never reassigned, so every member reads from the same
        ''' underlying mask.
        ''' </summary>
        Private _realInputMask As [Shared].InputMask
        ''' <summary>News a new instance from a real inputmask.</summary>
        Friend Sub New(ByVal realInputMask As [Shared].InputMask)
            _realInputMask = realInputMask
        End Sub
        ''' <summary>Returns the real engine object that has been d.c'ed (public for .net interop classes).</summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As [Shared].InputMask
            Get
                Return _realInputMask
            End Get
        End Property

        ''' <summary>
        ''' sKey is handed to the interop string helper first, and then the preset length for that
        ''' key is read from the wrapped mask.
        ''' </summary>
        Public Function nEvalPresetLen(ByVal sKey As String) As Short Implements OLSysIInterop80._InputMask.nEvalPresetLen
            Call Tools.COMInteropHelper.HandleString(sKey)
            Return _realInputMask.GetPresetLength(sKey)
        End Function

        ''' <summary>
        ''' bValid is ByRef, so a value assigned to it during the call goes back to the COM caller.
        ''' bPartial defaults to False when omitted.
        ''' </summary>
        Public Function sFormat(ByVal sExp As String, Optional ByVal bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String Implements OLSysIInterop80._InputMask.sFormat
            Call Tools.COMInteropHelper.HandleString(sExp)
            Return _realInputMask.Format(sExp, bPartial, bValid)
        End Function

        ''' <summary>
        ''' sLwb and sUpb below form a pair that maps to Lowerbound and Upperbound on the wrapped
        ''' mask.
        ''' </summary>
        Public ReadOnly Property sLwb() As String Implements OLSysIInterop80._InputMask.sLwb
            Get
                Return _realInputMask.Lowerbound
            End Get
        End Property

        Public ReadOnly Property sMask() As String Implements OLSysIInterop80._InputMask.sMask
            Get
                Return _realInputMask.Mask
            End Get
        End Property

        Public ReadOnly Property sPresets() As String Implements OLSysIInterop80._InputMask.sPresets
            Get
                Return _realInputMask.Presets
            End Get
        End Property

        Public ReadOnly Property sShortcuts() As String Implements OLSysIInterop80._InputMask.sShortcuts
            Get
                Return _realInputMask.Shortcuts
            End Get
        End Property

        Public ReadOnly Property sUpb() As String Implements OLSysIInterop80._InputMask.sUpb
            Get
                Return _realInputMask.Upperbound
            End Get
        End Property

        ''' <summary>
        ''' Case Else is the only case, so every function number raises error 5 with the mask
        ''' interface named as the source.
        ''' </summary>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._InputMask.vntUniversal80
            Select Case lFunction
                Case Else
                    '************************************
                    ' Unknown Function Call:
                    '************************************
                    Err.Raise(5, "OLSysIInterop80.InputMask(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class
End Namespace
