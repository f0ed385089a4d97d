Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data
Imports Renlarex.Core.Tools

Namespace Interop71
''' <summary>
''' Enthält die Infos einer Datenquelle
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
ComDefaultInterface(GetType(OLSysIInterop71._DataSourceSettings)), _
ProgId("OLSysIInterop71.DataSourceSettings"), _
Guid("b807efdb-dd68-4f8b-864b-77b5d01ba6ab")> _
Public Class DataSourceSettings
    Implements OLSysIInterop71.DataSourceSettings


    ''' <summary>
    ''' All properties read and write this object. The wrapper keeps no state of its own.
    ''' </summary>
    Private _realSettings As Data.Configuration.DataSourceSettings

    ''' <summary>
    ''' Erstellt instance des <see cref="DataSourceSettings"/>-Klasse. </summary>
    Public Sub New()
        ' A public parameterless constructor makes the class creatable from COM through its
        ' ProgId. It starts with a new, empty settings object.
        Me._realSettings = New Data.Configuration.DataSourceSettings()
    End Sub

    ''' <summary>
    ''' Erstellt instance des <see cref="DataSourceSettings"/>-Klasse. </summary>
    ''' <param name="realSettings">Der <see cref="DataSourceSettings"/>-Klasse der eingepackt werden soll.</param>
    ''' <remarks><b>Nicht</b> von COM-Seite benutzbar.</remarks>
    Public Sub New(ByVal realSettings As Data.Configuration.DataSourceSettings)
        ' COM interop exposes only the parameterless constructor, so only .NET code can wrap an
        ' existing settings object.
        Me._realSettings = realSettings
    End Sub

    ''' <summary>
    ''' Gibt die eingepakte Klasse zurück.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Data.Configuration.DataSourceSettings
        Get
            ' Hidden from COM with ComVisible(False). It hands the wrapped object to .NET callers.
            Return Me._realSettings
        End Get
    End Property

    ''' <summary>
    ''' Anwendungen die der Datenquelle zugeordnet sind. Es kann auch nur eine sein.
    ''' <br>Bsp:</br>
    ''' <br>FA; Adressen-Kunden; WS</br>
    ''' </summary>
    Public Property Applications() As String Implements OLSysIInterop71._DataSourceSettings.Applications
        Get
            Return Me._realSettings.Applications
        End Get
        Set(ByVal value As String)
            ' Like every string setter in this class, the value goes through HandleString before
            ' it is stored.
            COMInteropHelper.HandleString(value)
            Me._realSettings.Applications = value
        End Set
    End Property

    ''' <summary>
    ''' Weitere Optionen für die Verbindung.
    ''' <br>Beispiel bei Jet ist Open-Mode 2 (Open Ansschließlich) imernfall schneller als 0</br>
    ''' </summary>
    Public Property Args() As String Implements OLSysIInterop71._DataSourceSettings.Args
        Get
            Return Me._realSettings.Args
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.Args = value
        End Set
    End Property

    ''' <summary>
    ''' Name der Datenbank was jenachhdem auch ein Dateiname sein kann
    ''' </summary>
    Public Property DatabaseName() As String Implements OLSysIInterop71._DataSourceSettings.DatabaseName
        Get
            Return Me._realSettings.DatabaseName
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.DatabaseName = value
        End Set
    End Property

    ''' <summary>
    ''' Beschreibung der Datenquelle. Wird so im "Datenquellen auswählen"-Dialog angezeigt
    ''' </summary>
    Public Property Description() As String Implements OLSysIInterop71._DataSourceSettings.Description
        Get
            Return Me._realSettings.Description
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.Description = value
        End Set
    End Property

    ''' <summary>
    ''' Den Namen der Datenquelle, bei DB sollte es sinngemäss der Dateiname anzeigen
    ''' </summary>
    Public Property Name() As String Implements OLSysIInterop71._DataSourceSettings.Name
        Get
            Return Me._realSettings.Name
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.Name = value
        End Set
    End Property

    ''' <summary>
    ''' Der Server Name z.B. Name eines SQL-Servers
    ''' </summary>
    Public Property ServerName() As String Implements OLSysIInterop71._DataSourceSettings.ServerName
        Get
            Return Me._realSettings.ServerName
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.ServerName = value
        End Set
    End Property

    ''' <summary>
    ''' Den Typ der Datenquelle
    ''' <remarks>0 = Jet, 1 = SQL Server, 2 = DataModel, 3 = Oracle</remarks>
    ''' </summary>
    Public ReadOnly Property ServerType() As Integer Implements OLSysIInterop71._DataSourceSettings.ServerType
        Get
            ' Read-only from COM. Only the wrapped settings can change the server type.
            Return Me._realSettings.ServerType
        End Get
    End Property

    ''' <summary>
    ''' Die Version der Datenquelle. Ist wichtig als Renlarex beide Versionen unterstützt.
    ''' <br>Bitte den Enum "DataServerVersion" für die genaue Aufstellung konsultieren</br>
    ''' </summary>
    Public Property ServerVersion() As Integer Implements OLSysIInterop71._DataSourceSettings.ServerVersion
        Get
            ' The enum crosses COM as its underlying integer value.
            Return CInt(Me._realSettings.ServerVersion)
        End Get
        Set(ByVal value As Integer)
            ' CType to an enum does not check the value, so an integer that is not a defined
            ' DataServerVersion member is stored unchanged.
            Me._realSettings.ServerVersion = CType(value, Global.Renlarex.OfficeLine.Data.Configuration.DataServerVersion)
        End Set
    End Property

    ''' <summary>
    ''' Computername der Datenquelle. Wird normalwerweise benötigt um DataModels abzulegen
    ''' </summary>
    Public Property Station() As String Implements OLSysIInterop71._DataSourceSettings.Station
        Get
            Return Me._realSettings.Station
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.Station = value
        End Set
    End Property


    ''' <summary>
    ''' Tag-Info. Für interne Zwecke
    ''' </summary>
    Public Property Tag() As String Implements OLSysIInterop71._DataSourceSettings.Tag
        Get
            Return Me._realSettings.Tag
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.Tag = value
        End Set
    End Property

    ''' <summary>
    ''' Die Mandant-Info
    ''' </summary>
    Public Property MandantInfo() As String Implements OLSysIInterop71._DataSourceSettings.MandantInfo
        Get
            Return Me._realSettings.MandantInfo
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.MandantInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Die interne Connection-Info. Bsp Provider / User / Passwort / Path
    ''' </summary>
    Public Property ConnectionInfo() As String Implements OLSysIInterop71._DataSourceSettings.ConnectionInfo
        Get
            ' Exposed to COM as ConnectionInfo but backed by ConnectionParameter. Both the getter
            ' and the setter map to that property.
            Return Me._realSettings.ConnectionParameter
        End Get
        Set(ByVal value As String)
            COMInteropHelper.HandleString(value)
            Me._realSettings.ConnectionParameter = value
        End Set
    End Property

    ''' <summary>Wird nicht implementiert.</summary>
    Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._DataSourceSettings.vntUniversal71
        Select Case lFunction
            Case Else
                ' Raises error 5 for any lFunction. The Return below is never reached.
                Err.Raise(5, "OLSysIInterop71._DataSourceSettings(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

End Class
End Namespace
