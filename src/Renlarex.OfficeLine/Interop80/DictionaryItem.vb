' Holds one name/value string pair for COM clients; Dictionary creates one for each entry it
' copies. Both strings pass through COMInteropHelper.HandleString on construction and on every
' property set, while the getters return the stored strings as they are.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports OLSysIInterop80

Namespace Interop80
    <Guid("d1b723f6-884b-4e9f-b4e1-9955ba2a984f"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(_DictionaryItem)),
     ProgId("OLSysIInterop80.DictionaryItem")>
    Public Class DictionaryItem
        Implements OLSysIInterop80.DictionaryItem 'aus Kompatibilität, sonst müsste man als zweiten Parameter _DictionaryItem einsetzen

        'Basis für die Implementierungen
        '--------------------------------
        Private _realName As String
        Private _realValue As String

        'Konstruktoren
        '-------------
        Friend Sub New(ByVal realName As String, ByVal realValue As String)
            ' Both strings are handled before they are stored, the same treatment the setters
            ' below apply.
            COMInteropHelper.HandleString(realName)
            COMInteropHelper.HandleString(realValue)
            Me._realName = realName
            Me._realValue = realValue
        End Sub

        Public Property Name() As String Implements _DictionaryItem.Name
            Get
                Return Me._realName
            End Get
            Set(value As String)
                ' Setting Name changes only this item; the owning Dictionary keeps the key it was
                ' built with, so a lookup by the new name does not find this item.
                COMInteropHelper.HandleString(value)
                Me._realName = value
            End Set
        End Property

        Public Property value() As String Implements _DictionaryItem.value
            Get
                Return Me._realValue
            End Get
            Set(value As String)
                COMInteropHelper.HandleString(value)
                Me._realValue = value
            End Set
        End Property

        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements _
            _DictionaryItem.vntUniversal80
            ' Always raises error 5; no function number is supported.
            Err.Raise(5, "OLSysIInterop80.DictionaryItem(vntUniversal)", "Nicht unterstützte Funktion " & lFunction & "!")
            Return Nothing
        End Function
    End Class
End Namespace
