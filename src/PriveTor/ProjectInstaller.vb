Imports System.Configuration.Install
Imports System.ComponentModel
Imports System.ServiceProcess

<RunInstaller(True)> Public Class ProjectInstaller
    Inherits Installer

    Private _configuration As System.Configuration.Configuration
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        _configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Reflection.Assembly.GetExecutingAssembly().Location) '' Getting Configration
        Dim _ServiceName As String

        Try
            ' A missing key returns Nothing, so .Value throws and the catch uses the default name.
            _ServiceName = _configuration.AppSettings.Settings("ServiceName").Value
        Catch ex As Exception
            _ServiceName = "PriveTor_1"
        End Try

        ' Must run after InitializeComponent, which sets "PriveTor"; this overwrites it.
        PriveTorInstaller.ServiceName = _ServiceName

    End Sub

End Class
