' Exposes an application state info item to COM clients through the _ErrorItem interface by
' holding the item and forwarding property reads and writes to it. The number, description and
' source map straight onto the item's own properties, while the warning flag is derived from its
' severity. The wrapper keeps no state besides that one reference, so whatever is written through
' COM lands on the item the constructor received.
Imports OLSysIInterop80

Namespace Interop80

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("OLSysIInterop80.ErrorItem")> _
<System.Runtime.InteropServices.Guid("bca84174-7b1a-46c8-a654-d188ae5c227c")> _
<System.Runtime.InteropServices.ComDefaultInterface(GetType(_ErrorItem))> _
Public Class ErrorItem
    Implements OLSysIInterop80.ErrorItem

    ''' <summary>
    ''' The wrapped item. The constructor sets it once and nothing reassigns it, so every property
    ''' below reads and writes through this single reference.
    ''' </summary>
    Private _realErrorItem As OfficeLine.Shared.ApplicationStateInfoItem
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As OfficeLine.Shared.ApplicationStateInfoItem
        Get
            Return _realErrorItem
        End Get
    End Property

    Public Sub New(ByVal realErrorItem As OfficeLine.Shared.ApplicationStateInfoItem)
        _realErrorItem = realErrorItem
    End Sub

    Public ReadOnly Property bWarning() As Boolean Implements _ErrorItem.bWarning
        Get
            ' True only when the severity is exactly Warning. Every other severity yields False,
            ' so COM callers cannot tell the remaining levels apart through this flag.
            Return _realErrorItem.Severity = OfficeLine.Shared.ApplicationStateSeverity.Warning
        End Get
    End Property

    Public Property lNumber() As Integer Implements _ErrorItem.lNumber
        Get
            Return _realErrorItem.Number
        End Get
        Set(ByVal Value As Integer)
            _realErrorItem.Number = Value
        End Set
    End Property

    Public Property sDescription() As String Implements _ErrorItem.sDescription
        Get
            Return _realErrorItem.Description
        End Get
        Set(ByVal Value As String)
            ' The incoming COM string goes through the interop helper before it is stored on the
            ' wrapped item; sSource follows the same order.
            Core.Tools.COMInteropHelper.HandleString(Value)

            _realErrorItem.Description = Value
        End Set
    End Property

    Public Property sSource() As String Implements _ErrorItem.sSource
        Get
            Return _realErrorItem.Source
        End Get
        Set(ByVal Value As String)
            Core.Tools.COMInteropHelper.HandleString(Value)

            _realErrorItem.Source = Value
        End Set
    End Property

    Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements _ErrorItem.vntUniversal80
        ' No function code has a case of its own. Every value falls to Case Else and raises error
        ' 5, so the Return below is never reached by a normal call.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.ErrorItem(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

        Return Nothing
    End Function
End Class

End Namespace
