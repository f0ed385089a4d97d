' Connects the real-time core to the configured server endpoint and then, unless the presenter is
' hidden, loads the user's control center settings. A progress message is reported before each
' phase. Client and server exceptions pass through unchanged, while any other connection failure
' is wrapped in a message that names the endpoint. The result is Nothing for a hidden start, an
' empty dictionary when no settings exist, and otherwise holds "HostSettings" and "UserPart"
' entries.
Imports Renlarex.OfficeLine.ControlCenter.Host.Helper
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Core.Logging
Imports System.ComponentModel
Imports System.Threading
Imports System.Threading.Tasks

Partial Public Class ControlCenterPresenter
    Inherits ControlCenterHostBase
    Implements INotifyPropertyChanged, ITestCompleteControlCenterHost

    Private Async Function InitializeServerAsync(progress As IProgress(Of String), cancellationToken As CancellationToken) As Task(Of Dictionary(Of String, Object))
        Dim result As Dictionary(Of String, Object) = Nothing
        Dim realTimeCore = CoreFactory.GetCore()
        If String.IsNullOrEmpty(AppInfo.ServerInfo.Endpoint) Then
            Throw New Exception(My.Resources.NoServerEndpoints)
        End If
        progress.Report(My.Resources.ConnectWithFormat(AppInfo.ServerInfo.Endpoint))

        Try
            Await realTimeCore.InitializeAsync(AppInfo).ConfigureAwait(False)
        Catch ex As ClientException
            Throw
        Catch ex As ServerException
            Throw
        Catch ex As Exception
            Throw New Exception(My.Resources.ServerUnavailableUnexpectedErrorFormat(AppInfo.ServerInfo.Endpoint, ex.Message), ex)
        End Try

        cancellationToken.ThrowIfCancellationRequested()

        ' _wasHidden records that a hidden start happened. The Else branch below clears _isHidden,
        ' so the next call loads settings.
        If _isHidden Then
            _wasHidden = True
        End If

        If Not _isHidden Then
            progress.Report(My.Resources.LoadingUserSettings)
            Try
                Dim settings As ControlCenterSettings = Await realTimeCore.LoadControlCenterSettingsAsync(AppInfo.ApplicationId, AppInfo, cancellationToken).ConfigureAwait(False)
                result = New Dictionary(Of String, Object)()
                If settings IsNot Nothing Then
                    result.Add("HostSettings", New HostSettings(settings))
                    result.Add("UserPart", settings.Parts)
                End If
            Catch ex As OperationCanceledException When cancellationToken.IsCancellationRequested
                Throw
            Catch ex As Exception
                Throw New Exception(My.Resources.LoadingUserSettingsError, ex)
            End Try
        Else
            _isHidden = False
        End If

        cancellationToken.ThrowIfCancellationRequested()
        Return result
    End Function
End Class
