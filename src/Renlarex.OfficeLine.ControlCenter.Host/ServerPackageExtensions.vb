Imports System.Runtime.CompilerServices
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' The server start of one package of ApplicationContext.ServerConfigurations, as the part
''' viewer runs it for each package in turn.
''' </summary>
Friend Module ServerPackageExtensions

    ''' <summary>
    ''' Reads the part through the server of serverInfo, without a drill-down configuration. A
    ''' context without a server endpoint can't be served, as at the Control Center's start.
    ''' </summary>
    <Extension>
    Friend Async Function InitializeServerAsync(serverPackage As Package,
                                                serverInfo As IAppServerContext,
                                                partName As String,
                                                loadMetadata As Func(Of String, Task(Of Part)),
                                                progressReporter As IProgress(Of String),
                                                syncRun As Boolean) As Task(Of InitializeServerDoWorkResult)
        If String.IsNullOrEmpty(serverInfo.Endpoint) Then
            Throw New Exception(My.Resources.NoServerEndpoints)
        End If

        Dim part = Await loadMetadata(String.Empty).ConfigureAwait(Not syncRun)
        Return New InitializeServerDoWorkResult(Nothing, part)
    End Function
End Module
