' Builds one application session that creates a library object plus login, article, resource-list
' and Sammelmappen handlers, each given a reference back to this instance so they can reach one
' another. The current Mandant is always read from the login handler. Shared helpers read app
' settings from the configuration of PriveTor.exe in this assembly's folder and locate the
' installation folder for a given version.
Imports Renlarex.OfficeLine.Engine
Imports System.Xml
Imports System.Configuration

<Tracing()> _
Public Class sageOLApplicationHandler
    Inherits ContextBoundObject

    Private _mandator As Mandant
    Dim _ArticleHandler As sageOLArticleHandler
    Dim _RessourceListHandler As SageOLRessourceListHandler
    Dim _sageOLSammelmappenHandler As sageOLSammelmappenHandler
    Dim _LoginHandler As sageOLLoginHandler
    Dim _configuration As Configuration
    ''' <summary>
    ''' Shared so that the shared GetAppSetting can log.
    ''' </summary>
    Public Shared _logger As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()
    Dim _Library As LibraryExposed
    Dim _currentDomain As System.AppDomain
   


    Public Property LoginHandler() As sageOLLoginHandler
        Get
            Return _LoginHandler
        End Get
        Set(ByVal value As sageOLLoginHandler)
            _LoginHandler = value
        End Set
    End Property

    Public Property ApplicationMandant() As Mandant
        Get
            ' Each read replaces _mandator with the login handler's Mandant, so a value stored by
            ' the setter is returned only if the login handler holds the same one.
            _mandator = LoginHandler.Mandant
            Return _mandator
        End Get
        Set(ByVal value As Mandant)
            _mandator = value
        End Set
    End Property

    Public Property ArticleHandler() As sageOLArticleHandler
        Get
            Return _ArticleHandler
        End Get
        Set(ByVal value As sageOLArticleHandler)
            _ArticleHandler = value
        End Set
    End Property

    Public Property RessourceListHandler() As SageOLRessourceListHandler
        Get
            Return _RessourceListHandler
        End Get
        Set(ByVal value As SageOLRessourceListHandler)
            _RessourceListHandler = value
        End Set
    End Property

    Public Property SammelmappenHandler() As sageOLSammelmappenHandler
        Get
            Return _sageOLSammelmappenHandler
        End Get
        Set(ByVal value As sageOLSammelmappenHandler)
            _sageOLSammelmappenHandler = value
        End Set
    End Property

   
    Public ReadOnly Property Library() As LibraryExposed
        Get
            Return _Library
        End Get
    End Property

    Public Sub New()
        Init()
    End Sub

    Public Sub New(ByVal mandator As Mandant)
        ' Runs before Init, so the login handler does not exist yet; only the field is set.
        ApplicationMandant = mandator
        Init()
    End Sub

    Private Sub Init()
        _Library = New LibraryExposed(Me)
        _LoginHandler = New sageOLLoginHandler(Me)
        _ArticleHandler = New sageOLArticleHandler(Me)
        _RessourceListHandler = New SageOLRessourceListHandler(Me)
        _sageOLSammelmappenHandler = New sageOLSammelmappenHandler(Me)
        ' Logout is called only after the library and all handlers have been created.
        _LoginHandler.Logout()
    End Sub

    

    Public Shared Function GetAppSetting(ByVal SettingName As String) As String
        ' A missing key makes Settings(SettingName) return Nothing, and reading Value then throws.
        ' That exception, like any other here, is logged as a warning and becomes an empty string.
        ' The configuration file is reopened on every call.
        Try
            Dim configuration As Configuration = ConfigurationManager.OpenExeConfiguration(GetAssemblyPath)
            Return configuration.AppSettings.Settings(SettingName).Value
        Catch ex As Exception
            _logger.Warn(String.Format("Die Einstellung {0} existiert nicht.", SettingName))
            Return String.Empty
        End Try
    End Function

    Public Shared Function GetAssemblyPath() As String
        ' CodeBase is a file URI, so it is turned into a local path before PriveTor.exe is
        ' combined with its folder.
        Dim uriPath As New System.Uri(System.Reflection.Assembly.GetExecutingAssembly.CodeBase)
        Return IO.Path.Combine(IO.Path.GetDirectoryName(uriPath.LocalPath), "PriveTor.exe")
    End Function

    Public Shared Function GetAssemblyFolder() As String
        ' This gives the folder of the executing assembly.
        Return IO.Path.GetDirectoryName(GetAssemblyPath())
    End Function

    Public Function GetOLInstallationsfolder(ByVal olVersion As String) As String
        Try
            ' For an olVersion of v, this reads CommonApplicationData\Sage\Office Line\v\Office
            ' Line.config.
            Dim Olpath As String = String.Format(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Sage\Office Line\{0}\Office Line.config", olVersion)
            Dim doc As XmlDocument = New XmlDocument
            doc.Load(Olpath)
            ' Office_x0020_Line is the XML-escaped form of an element name containing a space. The
            ' query takes the value attribute of the first add element.
            Dim root As XmlNode = doc.SelectSingleNode("/configuration/Office_x0020_Line/add/@value")
            Return root.InnerText
        Catch
            ' A missing file, or a missing node (root is Nothing), surfaces to the caller as an
            ' exception.
            Throw
        End Try

    End Function

End Class
