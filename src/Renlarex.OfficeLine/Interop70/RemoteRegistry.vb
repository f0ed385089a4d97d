' Exposes a registry-access object to COM callers as OLSysIInterop70.RemoteRegistry by forwarding
' each call to one wrapped Renlarex.Core.Settings.RemoteRegistryAccess. Every string argument
' first goes through COMInteropHelper.HandleString, and then the call goes to the wrapped object.
' Enumeration results come back as string arrays, which a shared helper copies into VBA
' collections. The wrapped object is fixed at construction, and .NET code can reach it through
' GetRealObject, which is hidden from COM.
Imports Renlarex.OfficeLine.Interop70
Imports VBA
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools

Namespace Interop70

<ClassInterface(ClassInterfaceType.None)> _
<ComDefaultInterface(GetType(OLSysIInterop70._RemoteRegistry))> _
<ProgId("OLSysIInterop70.RemoteRegistry")> <Guid("30467bd3-bfb9-48e7-b617-b8b3a9f7c992")> _
Public Class RemoteRegistry
    Implements OLSysIInterop70.RemoteRegistry

    ''' <summary>
    ''' The only state. Either constructor sets it once and nothing reassigns it, so every member
    ''' acts on the same registry access object.
    ''' </summary>
    Dim _realRemoteRegistry As Renlarex.Core.Settings.RemoteRegistryAccess

    ''' <summary>
    ''' COM uses this parameterless constructor when it creates the object through its ProgId. It
    ''' takes the remote registry from the configuration service, and CType throws
    ''' InvalidCastException if that object is not a RemoteRegistryAccess.
    ''' </summary>
    Public Sub New()
        _realRemoteRegistry = CType(Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RemoteRegistry, Renlarex.Core.Settings.RemoteRegistryAccess)
    End Sub

    Friend Sub New(realRemoteRegistry As Core.Settings.IRegistryAccess)
        ' The parameter is typed as the interface but is cast to the concrete class, so only a
        ' RemoteRegistryAccess or a subclass is accepted. Nothing passes the cast and fails only
        ' on the first forwarded call.
        Me._realRemoteRegistry = CType(realRemoteRegistry, Renlarex.Core.Settings.RemoteRegistryAccess)
    End Sub

    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Core.Settings.RemoteRegistryAccess
        Get
            Return Me._realRemoteRegistry
        End Get
    End Property

    Public Function colEnumKey(sSubKey As String, Optional sKey As String = "") As VBA.Collection Implements OLSysIInterop70.RemoteRegistry.colEnumKey
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)

        Return CreateVBACollectionFromArray(Me._realRemoteRegistry.EnumKey(sSubKey, sKey))
    End Function

    Public Function colEnumValue(sSubKey As String, Optional sKey As String = "") As VBA.Collection Implements OLSysIInterop70.RemoteRegistry.colEnumValue
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)

        Return CreateVBACollectionFromArray(Me._realRemoteRegistry.EnumValue(sSubKey, sKey))
    End Function

    Public Sub DeleteKey(sSubKey As String, Optional sKey As String = "") Implements OLSysIInterop70.RemoteRegistry.DeleteKey
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)

        Me._realRemoteRegistry.DeleteKey(sSubKey, sKey)
    End Sub

    Public Sub DeleteValue(sSubKey As String, sValue As String, Optional sKey As String = "") Implements OLSysIInterop70.RemoteRegistry.DeleteValue
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)

        Me._realRemoteRegistry.DeleteValue(sSubKey, sValue, sKey)
    End Sub

    ''' <summary>
    ''' lData is a 32-bit Integer, the same width as a COM Long. The same SetValue member receives
    ''' an Integer here and a String in SetValueText.
    ''' </summary>
    Public Sub SetValueLong(sSubKey As String, sValue As String, lData As Integer, Optional sKey As String = "") Implements OLSysIInterop70.RemoteRegistry.SetValueLong
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)

        Me._realRemoteRegistry.SetValue(sSubKey, sValue, lData, sKey)
    End Sub

    Public Sub SetValueText(sSubKey As String, sValue As String, sData As String, Optional sKey As String = "") Implements OLSysIInterop70.RemoteRegistry.SetValueText
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)
        COMInteropHelper.HandleString(sData)

        Me._realRemoteRegistry.SetValue(sSubKey, sValue, sData, sKey)
    End Sub

    Public Function vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, Optional vntDefault As Object = Nothing, Optional sKey As String = "") As Object Implements OLSysIInterop70.RemoteRegistry.vntQueryValue
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)

        ' The optional default goes through HandleOptional before it is forwarded, and
        ' QueryValue's result is returned as it comes.
        COMInteropHelper.HandleOptional(vntDefault)

        Return Me._realRemoteRegistry.QueryValue(sSubKey, sValue, vntDefault, sKey)
    End Function

    '********************************************************************************************************************

    Private Shared Function CreateVBACollectionFromArray(aStringValues As String()) As VBA.Collection
        ' Builds a fresh VBA collection. A Nothing array yields an empty collection; otherwise
        ' each entry is added without a key in array order, so {"A", "B"} becomes items 1 = "A"
        ' and 2 = "B" in the 1-based collection.
        Dim oCollection As VBA.Collection
        Dim sEntry As Object
        Dim lLoop As Integer

        oCollection = VBACollectionHelper.NewVBACollection
        If Not aStringValues Is Nothing Then
            For lLoop = 0 To aStringValues.Length - 1
                sEntry = aStringValues(lLoop)
                oCollection.Add(sEntry)
            Next
        End If
        Return oCollection
    End Function

    Public Function vntUniversal70(ByVal lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.RemoteRegistry.vntUniversal70
        Select Case lngFunction
            Case Else
                ' Every function number falls into Case Else, so any call raises VB error 5
                ' (invalid procedure call) with the message "unsupported function N!". Str puts a
                ' leading space before non-negative numbers and LTrim strips it, so 7 gives "7".
                Err.Raise(5, "OLSysIInterop70.RemoteRegistry(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
                Return Nothing
        End Select
    End Function
End Class
End Namespace
