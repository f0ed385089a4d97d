' Wraps an ApplicationStateInfoItem so COM callers can read and change an error or warning entry
' through the OLSysIInterop70.ErrorItem interface. Every property reads from or writes to the one
' item held in _realErrorItem, so changes made here are visible to .NET code that holds the same
' item through GetRealObject. Incoming strings pass through HandleString before they are stored.
' vntUniversal70 raises an error for every function number.
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools.COMInteropHelper
Imports Renlarex.OfficeLine.Shared

Namespace Interop70
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("OLSysIInterop70.ErrorItem")> _
<Guid("4f115b61-9e35-4518-ae12-8073e5c2eb54")> _
<ComDefaultInterface(GetType(OLSysIInterop70._ErrorItem))> _
    Public Class ErrorItem
    Implements OLSysIInterop70.ErrorItem

#Region "Constructor"
    ''' <summary>
    ''' The wrapped item is set once by the constructor and is never replaced, so it must not be
    ''' Nothing or every member below fails.
    ''' </summary>
    Dim _realErrorItem As ApplicationStateInfoItem
    Public Sub New(ByVal realErrorItem As ApplicationStateInfoItem)
        _realErrorItem = realErrorItem
    End Sub
#End Region

#Region "Readonly Properties"
    ''' <summary>
    ''' Hidden from COM, so only .NET code can reach the underlying item.
    ''' </summary>
    <ComVisible(False)> _
    Public ReadOnly Property GetRealObject() As ApplicationStateInfoItem
        Get
            Return _realErrorItem
        End Get
    End Property
    Public ReadOnly Property bWarning() As Boolean Implements OLSysIInterop70.ErrorItem.bWarning
        Get
            ' Only the Warning severity maps to True; every other severity gives False.
            Return (_realErrorItem.Severity = ApplicationStateSeverity.Warning)
        End Get
    End Property
#End Region

#Region "ReadWrite-Properties"
    Public Property lNumber() As Integer Implements OLSysIInterop70.ErrorItem.lNumber
        Get
            Return _realErrorItem.Number
        End Get
        Set(ByVal Value As Integer)
            _realErrorItem.Number = Value
        End Set
    End Property
    Public Property sDescription() As String Implements OLSysIInterop70.ErrorItem.sDescription
        Get
            Return _realErrorItem.Description
        End Get
        Set(ByVal Value As String)
            ' Strings from COM go through HandleString before they are stored, while the getter
            ' returns the stored value without that step.
            HandleString(Value)
            _realErrorItem.Description = Value
        End Set
    End Property
    Public Property sSource() As String Implements OLSysIInterop70.ErrorItem.sSource
        Get
            Return _realErrorItem.Source
        End Get
        Set(ByVal Value As String)
            HandleString(Value)
            _realErrorItem.Source = Value
        End Set
    End Property
#End Region

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As System.Array) As Object Implements OLSysIInterop70.ErrorItem.vntUniversal70

        Select Case lngFunction

            Case Else
                ' Error 5 is the VB "invalid procedure call or argument" code. Str puts a leading
                ' space before a non-negative number and LTrim removes it, so function 7 gives "7"
                ' in the message while -3 stays "-3".
                Err.Raise(5, "OLSysIInterop70.ErrorItem(vntUniversal)", _
                          "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")

        End Select
        vntUniversal70 = Nothing
    End Function

End Class
End Namespace
