' Exposes the public data source settings to COM callers as a collection of OLDataSource objects,
' forwarding every call to the PublicDataSourcesSettingsManager passed to the constructor. The
' base collection class reaches the manager through the DoGetRealEnumerator and the two
' DoGetRealItem overrides, so enumeration and lookups by key or by position all read the manager's
' current contents. Adds and updates go the other way: OLDataSource.CreateSettings turns the COM
' data source into DataSourceSettings before the manager sees it. Refreshing reloads the manager
' for an application token built from a name.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared


Namespace Interop71
    <ProgId("OLSysIInterop71.PublicDataSources"), Guid("ec55372e-e97f-4fe3-b7f4-e71e9baaf603")> _
    <ComDefaultInterface(GetType(OLSysIInterop71._PublicDataSources)), ClassInterface(ClassInterfaceType.None)> _
    Public Class PublicDataSources
        Inherits VBCustomCollection(Of OLDataSource, Renlarex.OfficeLine.Data.Configuration.DataSourceSettings)
        Implements OLSysIInterop71.PublicDataSources

        Friend Sub New(ByVal realPublicDataSources As Renlarex.OfficeLine.Data.Configuration.PublicDataSourcesSettingsManager)
            MyBase.New(True)
            Me._realPublicDataSources = realPublicDataSources
        End Sub

        ''' <summary>
        ''' The real object
        ''' </summary>
        Private Shadows _realPublicDataSources As Renlarex.OfficeLine.Data.Configuration.PublicDataSourcesSettingsManager

        ''' <summary>
        ''' Hidden from COM, so only .NET callers can reach the wrapped manager.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Data.Configuration.PublicDataSourcesSettingsManager
            Get
                Return _realPublicDataSources
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realPublicDataSources.GetEnumerator()
            End Get
        End Property

        ''' <summary>
        ''' The base class uses this for key lookups. The key goes through
        ''' COMInteropHelper.HandleString first, as every string argument from COM does in this
        ''' class. The manager's Item(String) decides what an unknown key yields.
        ''' </summary>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As DataSourceSettings
            Get
                COMInteropHelper.HandleString(key)
                Return _realPublicDataSources.Item(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As DataSourceSettings
            Get
                Return _realPublicDataSources.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Returns whatever the base Item yields for the index. The parameter is typed Object so
        ''' that a COM Variant can be passed on unchanged.
        ''' </summary>
        Public ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop71.OLDataSource Implements OLSysIInterop71._PublicDataSources.oItem
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator, _
            OLSysIInterop71._PublicDataSources.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Function bAdd(ByVal oDatasource As OLSysIInterop71.OLDataSource) As Boolean Implements OLSysIInterop71._PublicDataSources.bAdd
            ' The manager receives the settings built by CreateSettings, not the COM object
            ' itself, and the Boolean result comes straight from the manager's Add.
            Return _realPublicDataSources.Add(OLDataSource.CreateSettings(oDatasource))
        End Function

        Public Function bDelete(ByVal sName As String) As Boolean Implements OLSysIInterop71._PublicDataSources.bDelete
            COMInteropHelper.HandleString(sName)

            Return _realPublicDataSources.Delete(sName)
        End Function

        Public Function bRefresh(Optional ByVal sApplication As String = "") As Boolean Implements OLSysIInterop71._PublicDataSources.bRefresh
            Dim appToken As ApplicationToken

            COMInteropHelper.HandleString(sApplication)

            ' If the optional argument is omitted, the token is built from an empty name. Load
            ' then reloads the manager for that token, and its result is returned as is.
            appToken = ApplicationToken.FromName(sApplication)

            Return _realPublicDataSources.Load(appToken)
        End Function

        Public Function bUpdate(ByVal oDatasource As OLSysIInterop71.OLDataSource) As Boolean Implements OLSysIInterop71._PublicDataSources.bUpdate
            Return Me._realPublicDataSources.Update(OLDataSource.CreateSettings(oDatasource))
        End Function

        Public ReadOnly Property lRegManCount() As Integer Implements OLSysIInterop71._PublicDataSources.lRegManCount
            Get
                ' This calls a Shared method on the manager type, so the result does not depend on
                ' which manager this wrapper holds.
                Return PublicDataSourcesSettingsManager.GetMandators()
            End Get
        End Property

        Public ReadOnly Property nCount() As Short Implements OLSysIInterop71._PublicDataSources.nCount
            Get
                ' CShort raises OverflowException when the manager holds more than 32767 entries;
                ' a count of 40000, for example, fails instead of wrapping around.
                Return CShort(_realPublicDataSources.Count)
            End Get
        End Property

        Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop71._PublicDataSources.vntUniversal71
            Dim nLoopA As Integer

            nLoopA = lFunction

            ' Error 5 is the VB invalid procedure call or argument code. Every function number is
            ' rejected here, and because Err.Raise throws, the Return below is not reached.
            Call Err.Raise(5, "OLSysIInterop71.PublicDataSources(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")

            Return Nothing
        End Function
    End Class
End Namespace
