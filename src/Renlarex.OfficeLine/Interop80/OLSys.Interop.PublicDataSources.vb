Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Interop
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Shared

Namespace Interop80

    ''' <summary>
    ''' Provides access to public data sources.
    ''' </summary>
    <ProgId("OLSysIInterop80.PublicDataSources")>
    <Guid("1b6b980d-0d45-488f-af04-3e18e4fa0b4e")> _
    <ComDefaultInterface(GetType(OLSysIInterop80._PublicDataSources))> _
    <ClassInterface(ClassInterfaceType.None)> _
    Public Class PublicDataSources
        Inherits VBCustomCollection(Of OLDataSource, Data.Configuration.DataSourceSettings)
        Implements OLSysIInterop80.PublicDataSources

        ''' <summary>
        ''' Settings manager behind this wrapper. Count, lookup, add, update, delete and reload all
        ''' go to it.
        ''' </summary>
        Private _realPublicDataSources As PublicDataSourcesSettingsManager

#Region " Constructor "

        ''' <summary>
        '''   Interner Konstruktor.
        ''' </summary>
        Friend Sub New(realPublicDataSources As PublicDataSourcesSettingsManager)
            ' Friend, so COM cannot create this class by ProgId; it only exists around a manager
            ' passed in by .NET code.
            MyBase.New(True)
            _realPublicDataSources = realPublicDataSources
        End Sub


#End Region

#Region " Datenbank-Zugriff "

        ''' <summary>
        '''   Liefert das reale Objekt. 
        '''   Access by code only; Not for COM Interop
        ''' </summary>
        ''' <value>Given <see cref="PublicDataSourcesSettingsManager"/> Object.</value>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As PublicDataSourcesSettingsManager
            Get
                Return _realPublicDataSources
            End Get
        End Property

#End Region

#Region " Eigenschaftswerte "

#End Region

#Region " Unterobjekte "

#End Region

#Region " Überschreibbare Methoden "

#Region " Enumerator "

        ''' <summary>
        '''   Internal Item Enumerator. 
        ''' </summary>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealEnumerator() As System.Collections.IEnumerator
            Get
                Return _realPublicDataSources.GetEnumerator()
            End Get
        End Property

#End Region

#Region " Item "

        ''' <summary>
        '''   Internal Key Item Getter. !ACHTUNG! 1. Character in key is 1 and no 0.
        ''' </summary>
        ''' <param name="key">Given Key.</param>
        ''' <value>Given <see cref="DataSourceSettings"/> Object.</value>
        ''' <returns>Item by given key (min 1).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal key As String) As Data.Configuration.DataSourceSettings
            Get
                COMInteropHelper.HandleString(key)
                Return _realPublicDataSources(key)
            End Get
        End Property

        ''' <summary>
        '''   Internal Item Getter.
        ''' </summary>
        ''' <param name="index">Given Index.</param>
        ''' <value>Given <see cref="DataSourceSettings"/> Object.</value>
        ''' <returns>Item indexed by given index (min 0).</returns>
        ''' <remarks>Not for COM Interop.</remarks>
        Protected Overrides ReadOnly Property DoGetRealItem(ByVal index As Integer) As Data.Configuration.DataSourceSettings
            Get
                Return _realPublicDataSources(index)
            End Get
        End Property

#End Region

#End Region

#Region " Eigene Methoden "

        Public ReadOnly Property oItem(index As Object) As OLSysIInterop80.OLDataSource Implements OLSysIInterop80.PublicDataSources.oItem
            Get
                ' This class has no Item member of its own; oItem hands the index straight to the
                ' base class Item.
                Return MyBase.Item(index)
            End Get
        End Property

        Public Shadows Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80._PublicDataSources.GetEnumerator, IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator()
        End Function

#Region " Add "

        Public Function bAdd(oDatasource As OLSysIInterop80.OLDataSource) As Boolean Implements OLSysIInterop80.PublicDataSources.bAdd
            ' OLDataSource.CreateSettings builds DataSourceSettings from the COM data source, and
            ' that result is what the manager adds.
            Return _realPublicDataSources.Add(OLDataSource.CreateSettings(oDatasource))
        End Function

#End Region

#Region " bDelete "

        ''' <summary>
        '''   Löscht die Datenquellen-Informationen der genannten Datenquelle.
        ''' </summary>
        ''' <param name="sName">Given Name.</param>
        ''' <returns>Liefert True, wenn die Aktion erfolgreich ist.</returns>
        ''' <example>
        '''   <autotest>
        '''     <setup>
        '''       <![CDATA[  
        '''         dim oDataSource as OLDataSource, oResult as OLDataSource, bOk as Boolean
        '''         oDataSource = CreateDataSource()
        '''         bOk = DataSources.bAdd(oDataSource)
        '''         oResult = DataSources(oDataSource.sName)
        '''         bOk = DataSources.bDelete(oDataSource.sName)
        '''       ]]>
        '''     </setup>
        '''     <assertion name="DataSourceExisting" operator="EqualBoolean">
        '''       <actual><![CDATA[oResult.sName = sName]]></actual>
        '''       <expected><![CDATA[true]]></expected>
        '''     </assertion>
        '''   </autotest>
        ''' </example>
        Public Function bDelete(sName As String) As Boolean Implements OLSysIInterop80.PublicDataSources.bDelete
            COMInteropHelper.HandleString(sName)
            Return _realPublicDataSources.Delete(sName)
        End Function

#End Region

#Region " Refresh "

        ''' <summary>
        '''   Lädt die Datenquellen-Informationen aus ihrer Datenquelle neu.
        ''' </summary>
        ''' <returns>Liefert True, wenn diese Aktion erfolgreich ist.</returns>
        Public Function bRefresh(Optional sApplication As String = "") As Boolean Implements OLSysIInterop80.PublicDataSources.bRefresh
            COMInteropHelper.HandleString(sApplication)
            ' The application name is turned into a token with ApplicationToken.FromName before
            ' Load runs.
            Return _realPublicDataSources.Load(ApplicationToken.FromName(sApplication))
        End Function

#End Region

#Region " Update "

        Public Function bUpdate(oDatasource As OLSysIInterop80.OLDataSource) As Boolean Implements OLSysIInterop80.PublicDataSources.bUpdate
            ' As in bAdd, the manager receives the settings built by CreateSettings and not the
            ' COM object.
            Return _realPublicDataSources.Update(OLDataSource.CreateSettings(oDatasource))
        End Function

#End Region

#End Region

#Region " Eigenschaftswerte "

#Region " RegManCount "

        ''' <summary>
        '''   Liefert die Gesamtanzahl aller existenten Mandanten.
        ''' </summary>
        Public ReadOnly Property lRegManCount() As Integer Implements OLSysIInterop80.PublicDataSources.lRegManCount
            Get
                ' A Shared call on the manager type. The count does not depend on the data sources
                ' loaded in this instance or on bRefresh.
                Return Renlarex.OfficeLine.Data.Configuration.PublicDataSourcesSettingsManager.GetMandators()
            End Get
        End Property

#End Region

#Region " Count "

        ''' <summary>
        '''   Liefert die Gesamtanzahl verfügbarer Datenquellen.
        ''' </summary>
        Public Overloads ReadOnly Property nCount() As Short Implements OLSysIInterop80.PublicDataSources.nCount
            Get
                ' CShort narrows the count to the 16-bit Short of the COM interface. Up to 32767
                ' the value passes unchanged; 32768 or more throws OverflowException.
                Return CShort(_realPublicDataSources.Count)
            End Get
        End Property

#End Region

#End Region

        Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements OLSysIInterop80.PublicDataSources.vntUniversal80
            Select Case lFunction
                Case Else
                    ' Every function number raises VB error 5; the Return below is never reached.
                    Err.Raise(5, "OLSysIInterop80.PublicDataSources(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
            End Select
            Return Nothing
        End Function

    End Class

End Namespace
