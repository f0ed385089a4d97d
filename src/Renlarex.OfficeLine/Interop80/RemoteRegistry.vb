Imports System.Runtime.InteropServices
Imports VBA
Imports Renlarex.Core.Settings
Imports Renlarex.Core.Tools
Imports Renlarex.Settings.OfficeLine

Namespace Interop80

    ''' <summary>
    ''' COM clients create this class through its ProgId and see only the default interface's
    ''' members, because ClassInterfaceType.None suppresses the automatic class interface. The Guid
    ''' is the registered CLSID, so changing it breaks existing registrations.
    ''' </summary>
    <ProgId("OLSysIInterop80.RemoteRegistry"), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(GetType(OLSysIInterop80._RemoteRegistry)), Guid("36d9f447-2d7d-4b23-8d2b-195455230b6a")> _
    Public Class RemoteRegistry

        Implements OLSysIInterop80.RemoteRegistry

        ''' <summary>
        ''' COM activation by ProgId needs this public parameterless constructor. It binds the
        ''' wrapper to the registry taken from the central configuration service.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _realRemoteRegistry = ConfigurationService.ConfigurationAccess.RemoteRegistry
        End Sub

        ''' <summary>
        ''' This constructor is Friend, so COM cannot call it. It lets .NET code wrap a given
        ''' registry access object instead of the configured one.
        ''' </summary>
        Friend Sub New(ByVal realRemoteRegistry As IRegistryAccess)
            MyBase.New()
            _realRemoteRegistry = realRemoteRegistry
        End Sub


        Private _realRemoteRegistry As RemoteRegistryAccess


        ''' <summary> Zugriff auf das RemoteRegistryObjekt. </summary>
        <ComVisible(False)> _
        Public ReadOnly Property GetRealObject() As RemoteRegistryAccess
            Get
                ' ComVisible(False) hides this from COM. Only .NET code can reach the wrapped
                ' registry object this way.
                Return _realRemoteRegistry
            End Get
        End Property


        ''' <summary> Enumerieren aller Unterschlüssel. </summary>
        ''' <param name="sSubKey">Key der auszulesen ist.</param>
        ''' <param name="sKey">System oder Application.</param>
        Public Function colEnumKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") As VBA.Collection Implements OLSysIInterop80.RemoteRegistry.colEnumKey
            ' Every string argument goes through COMInteropHelper.HandleString before it is
            ' forwarded. Keep that step for any string parameter added here. An omitted sKey
            ' arrives as an empty string, not as Nothing.
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            Return CreateVBACollectionFromArray(_realRemoteRegistry.EnumKey(sSubKey, sKey))
        End Function

        ''' <summary> Enumerieren aller Schlüsselwerte. </summary>
        ''' <param name="sSubKey">Key der auszulesen ist.</param>
        ''' <param name="sKey">System oder Application.</param>
        Public Function colEnumValue(ByVal sSubKey As String, Optional ByVal sKey As String = "") As VBA.Collection Implements OLSysIInterop80.RemoteRegistry.colEnumValue
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            Return CreateVBACollectionFromArray(_realRemoteRegistry.EnumValue(sSubKey, sKey))
        End Function

        ''' <summary> Löschen eines Schlüssel. </summary>
        ''' <param name="sSubKey">Name des Key's.</param>
        ''' <param name="sKey">System oder Application.</param>
        Public Sub DeleteKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80.RemoteRegistry.DeleteKey
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            _realRemoteRegistry.DeleteKey(sSubKey, sKey)
        End Sub

        ''' <summary> Löschen eines Schlüsselwerts. </summary>
        ''' <param name="sSubKey">Name des Key's.</param>
        ''' <param name="sKey">System oder Application.</param>
        ''' <param name="sValue">Name des Wertes.</param>
        Public Sub DeleteValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80.RemoteRegistry.DeleteValue
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            _realRemoteRegistry.DeleteValue(sSubKey, sValue, sKey)
        End Sub

        ''' <summary> Schreiben eines Integer-Wertes. </summary>
        ''' <param name="sSubKey">Name des Key's.</param>
        ''' <param name="sKey">System oder Application.</param>
        ''' <param name="sValue">Name des Wertes.</param>
        ''' <param name="lData">Inhalt.</param>
        Public Sub SetValueLong(ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, Optional ByVal sKey As String = "") Implements OLSysIInterop80.RemoteRegistry.SetValueLong
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            _realRemoteRegistry.SetValue(sSubKey, sValue, lData, sKey)
        End Sub

        ''' <summary> Schreiben eines Text-Wertes. </summary>
        ''' <param name="sSubKey">Name des Key's.</param>
        ''' <param name="sKey">System oder Application.</param>
        ''' <param name="sValue">Name des Wertes.</param>
        ''' <param name="sData">Inhalt.</param>
        Public Sub SetValueText(ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, Optional ByVal sKey As String = "") Implements OLSysIInterop80.RemoteRegistry.SetValueText
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            COMInteropHelper.HandleString(sData)
            _realRemoteRegistry.SetValue(sSubKey, sValue, sData, sKey)
        End Sub

        ''' <summary> Abfrage eines Wertes. </summary>
        ''' <param name="sSubKey">Name des Key's.</param>
        ''' <param name="sKey">System oder Application.</param>
        ''' <param name="sValue">Name des Wertes.</param>
        ''' <param name="vntDefault">Default zurückzugebender Wert wenn der Somensunterschlüssel oder der Wert nicht gefunden wurden.</param>
        Public Function vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object Implements OLSysIInterop80.RemoteRegistry.vntQueryValue
            COMInteropHelper.HandleString(sSubKey)
            COMInteropHelper.HandleString(sKey)
            COMInteropHelper.HandleString(sValue)
            ' vntDefault goes through HandleOptional before it reaches QueryValue, just as the
            ' string arguments go through HandleString.
            COMInteropHelper.HandleOptional(vntDefault)
            Return _realRemoteRegistry.QueryValue(sSubKey, sValue, vntDefault, sKey)
        End Function


        ''' <summary>
        ''' A Nothing array yields an empty collection, never Nothing, so COM callers can always
        ''' iterate the result. Items keep array order and are added without keys, so duplicates
        ''' stay. VBA collections index from one, so aStringValues(0) becomes item 1.
        ''' </summary>
        Private Shared Function CreateVBACollectionFromArray(ByVal aStringValues As String()) As VBA.Collection
            Dim vntCollection As VBA.Collection = VBACollectionHelper.NewVBACollection
            If aStringValues IsNot Nothing Then
                For Each vntData As Object In aStringValues
                    ' Add is called through the VBA._Collection interface.
                    CType(vntCollection, VBA._Collection).Add(vntData)
                Next
            End If
            Return vntCollection
        End Function


        ''' <summary> Universal Method. </summary>
        ''' <param name="lFunction">Nummer.</param>
        ''' <param name="vntParams">Parameter.</param>
        Public Function vntUniversal80(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.RemoteRegistry.vntUniversal80
            ' No function number is implemented. Every call raises VB runtime error 5, "invalid
            ' procedure call or argument", with the number in the message. The Return below is
            ' never reached, because Err.Raise throws.
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80.RemoteRegistry(vntUniversal)",
                              "Nicht unterstützte Funktion " & lFunction.ToString & "!")
            End Select
            'return dummy
            Return Nothing
        End Function

    End Class

End Namespace
