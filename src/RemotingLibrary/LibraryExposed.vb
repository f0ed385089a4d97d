Imports System.Configuration
Imports System.Reflection
Imports RemotingInterface
Imports Renlarex.OfficeLine.Data.Enumerations
Imports Renlarex.OfficeLine.Engine.Helpers

''' <summary>
''' Serves the remoting contract by running article requests against a shared application handler.
''' Construction takes that handler, or builds a new one, then reads four login values from this
''' library's own config file and hands them to a login handler. SetData works under a lock on the
''' handler, in one of two modes. When any key names a known setting, it returns those setting
''' values. Otherwise it logs in, picks a new number, clones a template article under that number
''' with the caller's overrides, and logs out. Results and errors go back through ReturnHashtable,
''' with StatusCode 0 or 999.
''' </summary>
Public Class LibraryExposed
    Inherits MarshalByRefObject


    Implements IRemoteLib

    Private _OLCore As sageOLApplicationHandler
    Private _OLLogin As sageOLLoginHandler
    Private _OLMandator As String
    Public ReadOnly Property OLMandator As String Implements IRemoteLib.OLMandator
        Get
            Return _OLMandator
        End Get
    End Property

    Private _OLDatabase As String
    Public ReadOnly Property OLDatabase As String Implements IRemoteLib.OLDatabase
        Get
            Return _OLDatabase
        End Get
    End Property

    Private _OLUsername As String
    Public ReadOnly Property OLUsername As String Implements IRemoteLib.OLUsername
        Get
            Return _OLUsername
        End Get
    End Property

    Private _OLPassword As String
    Public ReadOnly Property OLPassword As String Implements IRemoteLib.OLPassword
        Get
            Return _OLPassword
        End Get
    End Property

    ''' <summary>
    ''' Reads the GUID of the login handler picked in OLCoreConnector, so it relies on the
    ''' constructor having run that method.
    ''' </summary>
    Public ReadOnly Property OLGUID As String Implements IRemoteLib.OLGUID
        Get
            Return _OLLogin.GUID
        End Get
    End Property
    Private _configuration As Configuration
    Public ReadOnly Property Version As String Implements IRemoteLib.Version
        Get
            Return My.Application.Info.Version.ToString
        End Get
    End Property

    Public ReadOnly Property Title As String Implements IRemoteLib.Title
        Get
            Return My.Application.Info.Title.ToString
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IRemoteLib.Description
        Get
            Return My.Application.Info.Description.ToString
        End Get
    End Property


    Public Function OLGetLoginData() As Boolean

        Try
            Dim exeConfigFilePath As String
            ' CodeBase is the file URI of this library, and OpenExeConfiguration opens that path
            ' plus ".config". So the login values come from the library's own config file, not
            ' from the executable's file that GetAppSetting reads.
            Dim uri As Uri = New Uri(Assembly.GetExecutingAssembly.CodeBase)
            exeConfigFilePath = uri.LocalPath
            _configuration = ConfigurationManager.OpenExeConfiguration(exeConfigFilePath)
            ' A missing key makes Settings return Nothing, so reading Value throws the
            ' NullReferenceException that is rethrown below with a hint about the config file.
            _OLMandator = _configuration.AppSettings.Settings("OLMandator").Value
            _OLDatabase = _configuration.AppSettings.Settings("OLDatabase").Value
            _OLUsername = _configuration.AppSettings.Settings("OLUsername").Value
            _OLPassword = _configuration.AppSettings.Settings("OLPassword").Value
        Catch ex As NullReferenceException
            Throw New NullReferenceException("Auslesen der Konfigurationsdaten schlug fehl. Bitte überprüfen Sie, ob serverseitig die Datei: RemotingLibrary.dll.config vorliegt und richtig konfiguriert wurde.")
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function OLCoreConnector() As Boolean Implements IRemoteLib.OLCoreConnector
        Try
            ' During the application handler's Init this branch is taken, because Init builds the
            ' library before it builds its own login handler.
            If _OLCore.LoginHandler Is Nothing Then

                _OLLogin = New sageOLLoginHandler(_OLCore)

            Else

                _OLLogin = _OLCore.LoginHandler

            End If
            ' Only the credentials are set here; no login happens until SetData calls Login. The
            ' password is the one value not written to the console.
            With _OLLogin
                .MandantID = _OLMandator
                Console.WriteLine(Now & " Mandant: " & _OLMandator)
                .database = _OLDatabase
                Console.WriteLine(Now & " Datanbank: " & _OLDatabase)
                .Username = _OLUsername
                Console.WriteLine(Now & " username: " & _OLUsername)
                .Password = _OLPassword

            End With

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function SetData(ByVal paramHashtable As System.Collections.Hashtable, ByRef ReturnHashtable As System.Collections.Hashtable) As Boolean Implements IRemoteLib.SetData
        Dim ItemNewNumber As String

        ' Calls share the handler's ArticleHandler.Article and its login state, so SetData calls
        ' on the same handler run one at a time.
        SyncLock _OLCore

            Try
                ' ReturnHashtable must not be Nothing: this line would throw, the Add in the catch
                ' would throw too, and the exception reaches the caller.
                ReturnHashtable.Clear()
                'Prüfe Schlüsselwörter um Einstellungen abzufragen
                Dim mySettings As New SageOLSettingNames
                Dim mySettingNames As List(Of String) = mySettings.GetSettingNames
                Dim SettingFound As Boolean = False

                ' Only the keys of paramHashtable matter here. Any key that is a setting name puts
                ' the call in query mode: each such setting's value is returned (empty when
                ' missing from the config), StatusCode is 0, and no article is created.
                For Each mySettingItem As String In mySettingNames
                    If paramHashtable.ContainsKey(mySettingItem) Then

                        ReturnHashtable.Add(mySettingItem, sageOLApplicationHandler.GetAppSetting(mySettingItem))
                        ReturnHashtable("StatusCode") = 0
                        SettingFound = True

                    End If
                Next

                If SettingFound = False Then

                    ' A missing ItemTemplateFieldValue key throws here and ends in StatusCode 999.
                    Dim ItemNumber As String = paramHashtable.Item("ItemTemplateFieldValue").ToString

                    _OLCore.LoginHandler.Login()

                    ' The value is the template number, optionally followed by a range.
                    ' "A100#1000#1999" takes the first free number from 1000 to 1999. "A100", or
                    ' any other part count, uses the mask-based numbering.
                    Dim ItemNumberArray As String() = ItemNumber.Split("#")

                    If ItemNumberArray.Length = 3 Then
                        ItemNewNumber = _OLCore.ArticleHandler.GetNewItemNumber(ItemNumberArray(1), ItemNumberArray(2))
                    Else
                        ItemNewNumber = _OLCore.ArticleHandler.ArticleGetNewNumber
                    End If

                    ItemNumber = ItemNumberArray(0)

                    ' Nothing has been written yet when the template is missing; the new number
                    ' was only computed.
                    _OLCore.ArticleHandler.Article = ItemNumber
                    If _OLCore.ArticleHandler.ArticleGet() = False Then
                        Throw New ApplicationException($"Vorlagenartikel '{ItemNumber}' konnte nicht gefunden werden!")
                    End If

                    Dim paramHashStandard As New Hashtable
                    Dim paramHashUser As New Hashtable

                    Dim enumerator As System.Collections.IDictionaryEnumerator = paramHashtable.GetEnumerator
                    Do While (enumerator.MoveNext)
                        Dim entry As System.Collections.DictionaryEntry = enumerator.Current

                        ' Prefixes are matched in upper case and cut by length, 9 for "STANDARD_"
                        ' and 5 for "USER_", so "standard_Matchcode" becomes "Matchcode". Two keys
                        ' that strip to the same name make Add throw, giving StatusCode 999.
                        If entry.Key.ToString.ToUpper.StartsWith("STANDARD_") Then
                            paramHashStandard.Add(entry.Key.ToString.Substring(9), entry.Value)
                        End If

                        If entry.Key.ToString.ToUpper.StartsWith("USER_") Then
                            paramHashUser.Add(entry.Key.ToString.Substring(5), entry.Value)
                        End If

                    Loop

                    ' A caller's own STANDARD_Artikelnummer key would make this Add throw.
                    paramHashStandard.Add("Artikelnummer", ItemNewNumber)
                    _OLCore.ArticleHandler.ArticleClone(ItemNewNumber, paramHashStandard, paramHashUser)

                    ReturnHashtable.Clear()

                    ReturnHashtable.Add("itemNewNumber", ItemNewNumber)
                    ReturnHashtable.Add("StatusCode", 0)

                    ' Logout runs only on this success path; an exception after Login goes
                    ' straight to the catch.
                    _OLCore.LoginHandler.Logout()

                End If

                ' Returns True in both modes. After an exception the function ends without a
                ' Return and yields False.
                Return True

            Catch ex As Exception
                ' The full exception text goes back in StatusMessage with StatusCode 999.
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.[Error], ex.ToString())
                ReturnHashtable.Add("StatusMessage", ex.ToString)
                ReturnHashtable.Add("StatusCode", 999)
            End Try

        End SyncLock

    End Function

    ''' <summary>
    ''' Reads nothing and always returns True.
    ''' </summary>
    Public Function GetData() As Boolean Implements IRemoteLib.GetData
        Try

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' _OLCore must be set first, because OLCoreConnector reads its LoginHandler. A config or
    ''' connection error makes construction fail.
    ''' </summary>
    Public Sub New(AppHandler As sageOLApplicationHandler)
        _OLCore = AppHandler

        Try

            OLGetLoginData()
            OLCoreConnector()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New()

        ' The new handler's Init also builds its own LibraryExposed from the same config.
        _OLCore = New sageOLApplicationHandler()
        Try

            OLGetLoginData()
            OLCoreConnector()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
