' Holds the ERP login data and keeps one session and one mandant alive, logging in lazily. Session
' and Mandant getters call Login when needed. Login reuses a valid session; otherwise it disposes
' the old mandant and closes the old session. It then reads database, user, password and mandant
' id from the application handler's Library. It tries an add-on licence session when the setting
' is "1", falls back to a system-token session, and finally creates the mandant. Logout releases
' the mandant before the session so a later access starts a fresh login.
Imports NLog
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data.Entities

<Tracing()> _
Public Class sageOLLoginHandler
    Inherits ContextBoundObject

    Private _username As System.String
    Private _password As System.String
    Private _mandantID As System.Int16

    Private _mandant As Mandant
    Private _session As Session
    Private _OLApplicationHandler As sageOLApplicationHandler
    Private _database As String

    ''' <summary>
    ''' Re-logs in when the session is missing or no longer valid, so callers receive a live session
    ''' or the exception from Login.
    ''' </summary>
    Public ReadOnly Property Session As Session
        Get
            If _session Is Nothing Then Login()
            If Not (_session.IsValid) Then Login()
            Return _session
        End Get
    End Property

    ''' <summary>
    ''' Only when the constructor was given Nothing is a handler built here, from the current
    ''' Mandant.
    ''' </summary>
    Public ReadOnly Property OLApplicationHandler As sageOLApplicationHandler
        Get
            If _OLApplicationHandler Is Nothing Then
                _OLApplicationHandler = New sageOLApplicationHandler(Me.Mandant)
                Return _OLApplicationHandler
            Else
                Return _OLApplicationHandler
            End If
        End Get
    End Property

    Public Property Username As String
        Get
            Return _username
        End Get
        Set(value As String)
            _username = value
        End Set
    End Property


    ''' <summary>
    ''' Goes through Session, so reading it can trigger a login.
    ''' </summary>
    Public ReadOnly Property GUID As String
        Get
            Return Me.Session.Devices.Main.GUID
        End Get
    End Property

    Public Property Mandant As Mandant
        Get
            ' Only a missing mandant triggers a login; session validity is checked by Session and
            ' Login, not here.
            If _mandant Is Nothing Then Login()
            Return _mandant
        End Get
        Set(ByVal Value As Mandant)
            _mandant = Value
        End Set
    End Property

    Public Property MandantID As Short
        Get
            Return _mandantID
        End Get
        Set(value As Short)
            _mandantID = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal Value As String)
            _password = Value
        End Set
    End Property

    Public Property database As String
        Get
            Return _database
        End Get
        Set(value As String)
            _database = value
        End Set
    End Property


    Sub New(ByVal AppHandler As sageOLApplicationHandler)
        _OLApplicationHandler = AppHandler
    End Sub

    '+++++++++++++++++++++++++++++ Member Functions ++++++++++++++++++++++++++++++++++
    Public Function Login() As Boolean

        Dim logMnequal As Boolean = False
        Dim valid As Boolean = False

        Try

            '#1# Wenn bereits eine Anmeldung vorliegt wird geprüft ob die 
            'existierende Session noch gültig ist.
            'en Mandant wieder holen ist so aufwendig das wir das nur machen wollen wenn es notig ist.

            If Not _session Is Nothing Then
                If _session.IsValid Then
                    valid = True

                    sageOLApplicationHandler._logger.Log(LogLevel.Debug, "Aktuelle Session ist gültig.")
                Else
                    sageOLApplicationHandler._logger.Log(LogLevel.Debug, "Aktuelle Session ist NICHT gültig.")

                    ' The mandant is disposed before closing the session it was created from.
                    If Not _mandant Is Nothing Then
                        _mandant.Dispose()
                        _mandant = Nothing
                    End If

                    _session.Close()
                    _session = Nothing
                End If
            End If


            If Not valid Then

                '**** Login requires the following 4 entries! No more questions to the user possible,  *****
                '**** because in a server setup nobody is available to answer a question.               *****

                'Sage database
                database = OLApplicationHandler.Library.OLDatabase

                Username = OLApplicationHandler.Library.OLUsername 'UserName
                Password = OLApplicationHandler.Library.OLPassword 'Password

                'client (mandant)
                MandantID = OLApplicationHandler.Library.OLMandator

                '*************************************************************************************'
                Dim USE3rdParty As String = sageOLApplicationHandler.GetAppSetting("SageOLUse3rdPartyLicense")
                ' Only the exact text "1" enables the add-on licence attempt.
                If USE3rdParty = "1" Then
                    'wir wolle die 3rd Party Lizens verwenden'
                    Try
                        ' Errors from the add-on login are logged at debug level and swallowed, so
                        ' the system-token login below still runs.
                        _session = ApplicationEngine.CreateSession(database, ApplicationToken.AddOn, Nothing, New NamePasswordCredential(Username, Password))
                    Catch ex As Exception
                        sageOLApplicationHandler._logger.Log(LogLevel.Debug, ex.ToString)
                    End Try

                    If _session Is Nothing Then
                        sageOLApplicationHandler._logger.Log(LogLevel.Info, "Anmeldung mit 3rd Party Lizenz fehlgeschlagen. Anmeldung mit Benutzer aus den Einstellungen.")
                    Else
                        sageOLApplicationHandler._logger.Log(LogLevel.Info, "Anmeldung mit 3rd Party Lizenz war erfolgreich.")
                    End If
                End If
                If _session Is Nothing Then
                    ' Exceptions from this attempt propagate to the typed catches below, which log
                    ' and rethrow.
                    _session = ApplicationEngine.CreateSession(database, ApplicationToken.System, Nothing, New NamePasswordCredential(Username, Password))
                End If
                If _session Is Nothing Then
                    Throw New Exception("Anmeldung an Sage fehlgeschlagen. Bitte überprüfen Sie die 3rd Party Lizenz bzw. den Sage Benutzer.")
                End If
                '************************************************************************************ 
                _mandant = _session.CreateMandant(MandantID)


            End If

            Return True


        Catch ex As MandantException
            sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
            Throw ex
        Catch ex As Renlarex.OfficeLine.Data.GenericDeviceConnectException
            sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
            sageOLApplicationHandler._logger.Log(LogLevel.Error, "Bitte überprüfen Sie die SQL Server Verbindung.")
            Throw ex
        Catch ex As Renlarex.Core.MultiUser.MultiUserException
            sageOLApplicationHandler._logger.Log(LogLevel.Error, "Der Sage Mehrbenutzerdienst war evtl. zwischenzeitlich nicht erreichbar. Bitte starten Sie den Dienst neu.")
            Throw ex
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Hands over the current mandant field as is, without logging in first, so it is Nothing
    ''' before any login.
    ''' </summary>
    Public Function CreateApplicationMandator() As Boolean
        Me.OLApplicationHandler.ApplicationMandant = _mandant
        Return True
    End Function


    ''' <summary>
    ''' Releases the mandant, then closes and disposes the session, and clears both fields so the
    ''' next access logs in again. On an exception the error is logged and the function ends without
    ''' Return, so it yields False.
    ''' </summary>
    Public Function Logout() As Boolean
        Try
            If Not _mandant Is Nothing Then
                _mandant.Dispose()
                _mandant = Nothing
            End If
            If Not _session Is Nothing Then
                _session.Close()
                _session.Dispose()
                _session = Nothing
            End If
            Return True
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
        End Try
    End Function
End Class
