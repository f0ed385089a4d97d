' Wraps a USysSecurityUserHistoryItem so COM clients can read its display name and user name
' through the HistUser interface. Both properties are read-only and read the wrapped item on each
' call. GetRealObject hands the item back to .NET code and is hidden from COM.
Option Strict On
Option Explicit On

Imports Renlarex.OfficeLine.Data.Entities.Main

Namespace Interop71
#Region " HistoricalUser "

    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop71._HistUser))>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop71.HistUser")>
    <System.Runtime.InteropServices.Guid("35b48102-d2d1-468c-91f1-1c7d26590655")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    Public Class HistoricalUser
        Implements OLSysIInterop71.HistUser

        Private _realItem As USysSecurityUserHistoryItem

        ''' <summary>
        ''' Stores the item unchecked; with Nothing, both name properties throw a
        ''' NullReferenceException on access.
        ''' </summary>
        Public Sub New(realItem As USysSecurityUserHistoryItem)
            MyBase.New()
            _realItem = realItem
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public ReadOnly Property GetRealObject() As USysSecurityUserHistoryItem
            Get
                Return _realItem
            End Get
        End Property

        Public ReadOnly Property sDisplayName() As String Implements OLSysIInterop71.HistUser.sDisplayName
            Get
                Return _realItem.DisplayName
            End Get
        End Property

        Public ReadOnly Property sUserName() As String Implements OLSysIInterop71.HistUser.sUserName
            Get
                Return _realItem.UserName
            End Get
        End Property

        Public Function vntUniversal71(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.HistUser.vntUniversal71
            Select Case lFunction
                Case Else
                    ' No function number is supported: every call raises VB error 5, and the error
                    ' source names HistoricalUser rather than the HistUser ProgId.
                    Err.Raise(5, "OLSysIInterop71.HistoricalUser(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select

            Return Nothing
        End Function

    End Class

#End Region
End Namespace
