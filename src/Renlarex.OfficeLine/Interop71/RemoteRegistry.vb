Imports System.Runtime.CompilerServices
Imports Renlarex.OfficeLine.Interop71
Imports VBA
Imports Renlarex.Core.Settings
Imports Renlarex.Core.Tools
Imports System.Runtime.InteropServices

Namespace Interop71
''' <summary>
''' COM-creatable wrapper. With ClassInterfaceType.None, COM clients see only the members of the
''' OLSysIInterop71.RemoteRegistry interface. A public member without an Implements clause can only
''' be reached from .NET.
''' </summary>
<ClassInterface(ClassInterfaceType.None),
   Guid("d8623716-eb88-4386-a649-440d31e51aee"),
   ProgId("OLSysIInterop71.RemoteRegistry"),
   ComDefaultInterface(GetType(OLSysIInterop71._RemoteRegistry))>
Public Class RemoteRegistry
    Implements OLSysIInterop71.RemoteRegistry

    Private _realRemoteRegistry As RemoteRegistryAccess

    ''' <summary>
    ''' COM activation through the ProgId uses this parameterless constructor. It always binds to
    ''' the registry access held by the configuration service.
    ''' </summary>
    Public Sub New()
        _realRemoteRegistry = Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RemoteRegistry
    End Sub

    ''' <summary>
    ''' Lets .NET code pass in the registry access instead of taking it from configuration.
    ''' </summary>
    Friend Sub New(ByVal realRemoteRegistry As IRegistryAccess)
        _realRemoteRegistry = realRemoteRegistry
    End Sub

    ''' <summary>
    ''' Hidden from COM. Gives .NET callers the wrapped registry access.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.Core.Settings.RemoteRegistryAccess
        Get
            Return _realRemoteRegistry
        End Get
    End Property

    Public Function colEnumKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Collection _
                                                                                   Implements OLSysIInterop71.RemoteRegistry.
                                                                                       colEnumKey

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        ' If EnumKey returns Nothing, the caller gets an empty collection rather than Nothing, so
        ' VBA code can always run For Each over the result.
        Return CreateVBACollectionFromArray(_realRemoteRegistry.EnumKey(sSubKey, sKey))
    End Function

    Public Function colEnumValue(ByVal sSubKey As String, Optional ByVal sKey As String = "") As Collection _
                                                                                   Implements OLSysIInterop71.RemoteRegistry.
                                                                                       colEnumValue

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        ' As with colEnumKey, a Nothing result from EnumValue becomes an empty collection.
        Return CreateVBACollectionFromArray(_realRemoteRegistry.EnumValue(sSubKey, sKey))
    End Function

    Public Sub DeleteKey(ByVal sSubKey As String, Optional ByVal sKey As String = "") Implements _
        OLSysIInterop71.RemoteRegistry.DeleteKey
        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        _realRemoteRegistry.DeleteKey(sSubKey, sKey)
    End Sub

    Public Sub DeleteValue(ByVal sSubKey As String, ByVal sValue As String, Optional ByVal sKey As String = "" _
                           ) Implements OLSysIInterop71.RemoteRegistry.DeleteValue

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)
        _realRemoteRegistry.DeleteValue(sSubKey, sValue, sKey)
    End Sub

    Public Sub SetValueLong(ByVal sSubKey As String, ByVal sValue As String, ByVal lData As Integer, _
                            Optional ByVal sKey As String = "") Implements OLSysIInterop71.RemoteRegistry.SetValueLong

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)
        ' lData reaches SetValue as an Integer, while SetValueText passes a String to the same
        ' member name.
        _realRemoteRegistry.SetValue(sSubKey, sValue, lData, sKey)
    End Sub

    Public Sub SetValueText(ByVal sSubKey As String, ByVal sValue As String, ByVal sData As String, _
                            Optional ByVal sKey As String = "") Implements OLSysIInterop71.RemoteRegistry.SetValueText

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)
        COMInteropHelper.HandleString(sData)
        _realRemoteRegistry.SetValue(sSubKey, sValue, sData, sKey)
    End Sub

    Public Function vntQueryValue(ByVal sSubKey As String, ByVal sValue As String, _
                                  Optional ByVal vntDefault As Object = Nothing, Optional ByVal sKey As String = "") As Object _
                                                                                      Implements OLSysIInterop71.RemoteRegistry.
                                                                                          vntQueryValue

        ' hier wird sKey jetzt nicht mehr wie vorher als Default auf HKEY_LOCAL_MACHINE gesetzt,
        ' das muss jetzt der aufrufende Code selbst machen
        COMInteropHelper.HandleString(sSubKey)
        COMInteropHelper.HandleString(sKey)
        COMInteropHelper.HandleString(sValue)
        ' vntDefault goes through HandleOptional, just as the strings go through HandleString,
        ' before any of them reach QueryValue.
        COMInteropHelper.HandleOptional(vntDefault)
        Return _realRemoteRegistry.QueryValue(sSubKey, sValue, vntDefault, sKey)
    End Function

    ''' <summary>
    ''' Copies the array into a VBA Collection in array order, so element 0 becomes item 1 because
    ''' VBA collections are 1-based. A Nothing array yields an empty collection.
    ''' </summary>
    Private Shared Function CreateVBACollectionFromArray(aStringValues As String()) As Collection


        Dim lLauf As Integer
        Dim vnt As Object

        CreateVBACollectionFromArray = VBACollectionHelper.NewVBACollection
        If Not aStringValues Is Nothing Then
            For lLauf = 0 To aStringValues.Length - 1
                ' Each element goes through an Object variable, so it is added to the collection
                ' as a Variant holding the string.
                vnt = aStringValues(lLauf)
                CreateVBACollectionFromArray.Add(vnt)
            Next
        End If

    End Function
    ''' <summary>
    ''' No function code is supported. Every value of lFunction raises VBA error 5, with the code
    ''' shown in the message. Supporting a code means adding a Case above Case Else.
    ''' </summary>
    Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71.RemoteRegistry.vntUniversal71


        Select Case lFunction
            Case Else
                'unbekannter Funktionsaufruf
                Err.Raise(5, "OLSysIInterop71.RemoteRegistry(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select

    End Function
End Class
End Namespace
