' Exposes a Data.Configuration.DataSourceSettings object to COM clients under the OLSysIInterop80
' DataSourceSettings interface. Every COM property reads from or writes to the object held in
' _realSettings. Changes made through COM are therefore visible to .NET code that obtains the same
' object through GetRealObject. String setters pass each incoming value through HandleString
' before storing it. The integer ServerVersion is stored directly, and ServerType can only be read
' here.
Imports System.Runtime.InteropServices
Imports OLSysIInterop80
Imports Renlarex.OfficeLine.Data.Configuration

Namespace Interop80
    <Guid("e72f5ec7-874f-4d07-b6c4-a9bd5f694266")>
    <ComDefaultInterface(GetType(OLSysIInterop80._DataSourceSettings))>
    <ClassInterface(ClassInterfaceType.None)>
    <ProgId("OLSysIInterop80.DataSourceSettings")>
    Public Class DataSourceSettings
        Implements OLSysIInterop80.DataSourceSettings


#Region "Constructor"
        ''' <summary>
        ''' The single underlying settings object. Both constructors assign it, and no member
        ''' replaces it afterwards.
        ''' </summary>
        Private _realSettings As Renlarex.OfficeLine.Data.Configuration.DataSourceSettings

        ''' <summary>
        ''' The public parameterless constructor lets a COM client create the class by its ProgId.
        ''' It starts from a newly created, default settings object.
        ''' </summary>
        Public Sub New()
            _realSettings = New Renlarex.OfficeLine.Data.Configuration.DataSourceSettings()
        End Sub
        ''' <summary>
        ''' Wraps a settings object supplied by .NET code instead of creating a new one, so COM
        ''' reads and writes act on that caller's object.
        ''' </summary>
        Public Sub New(realSettings As Renlarex.OfficeLine.Data.Configuration.DataSourceSettings)
            _realSettings = realSettings
        End Sub
#End Region

        ''' <summary>
        ''' Hidden from COM, so only .NET callers can unwrap the settings and hand them to code that
        ''' takes the Data.Configuration type.
        ''' </summary>
        <ComVisible(False)>
        Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Data.Configuration.DataSourceSettings
            Get
                Return _realSettings
            End Get

        End Property
        Public Property Applications() As String Implements OLSysIInterop80._DataSourceSettings.Applications
            Get

                Return _realSettings.Applications
            End Get
            Set(ByVal value As String)
                ' Each string setter calls HandleString on the incoming value first and then
                ' stores it on the wrapped settings. The getters return the stored value without
                ' that call.
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Applications = value
            End Set
        End Property

        Public Property Args() As String Implements OLSysIInterop80._DataSourceSettings.Args
            Get

                Return _realSettings.Args
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Args = value
            End Set
        End Property

        Public Property DatabaseName() As String Implements OLSysIInterop80._DataSourceSettings.DatabaseName
            Get

                Return _realSettings.DatabaseName
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.DatabaseName = value
            End Set
        End Property

        Public Property Description() As String Implements OLSysIInterop80._DataSourceSettings.Description
            Get
                Return _realSettings.Description
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Description = value
            End Set
        End Property

        Public Property Name() As String Implements OLSysIInterop80._DataSourceSettings.Name
            Get

                Return _realSettings.Name
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Name = value
            End Set
        End Property

        Public Property ServerName() As String Implements OLSysIInterop80._DataSourceSettings.ServerName
            Get

                Return _realSettings.ServerName
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.ServerName = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only through COM, so the server type can only be changed on the wrapped object from
        ''' .NET code.
        ''' </summary>
        Public ReadOnly Property ServerType() As Integer Implements OLSysIInterop80._DataSourceSettings.ServerType
            Get

                Return _realSettings.ServerType
            End Get

        End Property
        Public Property ServerVersion() As Integer Implements OLSysIInterop80._DataSourceSettings.ServerVersion
            Get

                Return _realSettings.ServerVersion
            End Get
            Set(ByVal value As Integer)
                ' Integer values skip the HandleString call that string setters make, so the
                ' version is stored exactly as passed.
                _realSettings.ServerVersion = value
            End Set
        End Property

        Public Property Station() As String Implements OLSysIInterop80._DataSourceSettings.Station
            Get

                Return _realSettings.Station
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Station = value
            End Set
        End Property
        Public Property Tag() As String Implements OLSysIInterop80._DataSourceSettings.Tag
            Get
                Return _realSettings.Tag
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.Tag = value
            End Set
        End Property

        Public Property MandantInfo() As String Implements OLSysIInterop80._DataSourceSettings.MandantInfo
            Get
                Return _realSettings.MandantInfo
            End Get
            Set(ByVal value As String)
                Core.Tools.COMInteropHelper.HandleString(value)
                _realSettings.MandantInfo = value
            End Set
        End Property
        ''' <summary>
        ''' The COM name ConnectionInfo maps to the wrapped object's ConnectionParameter property. A
        ''' search for ConnectionInfo on the .NET side will not find the stored member.
        ''' </summary>
        Public Property ConnectionInfo() As String Implements OLSysIInterop80._DataSourceSettings.ConnectionInfo
            Get
                Return _realSettings.ConnectionParameter
            End Get
            Set(ByVal InfoData As String)
                Core.Tools.COMInteropHelper.HandleString(InfoData)
                _realSettings.ConnectionParameter = InfoData
            End Set
        End Property
        ''' <summary>
        ''' No function numbers are supported. Every lFunction reaches Case Else and raises COM
        ''' error 5 with a message that names the number.
        ''' </summary>
        Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements _DataSourceSettings.vntUniversal80
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80._DataSourceSettings(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function


    End Class
End Namespace
